' Stand-in for DevExpress.XtraBars, the DevExpress WinForms ribbon, which no registry here serves: a
' small working replacement on System.Windows.Forms with the members that this program calls.

Namespace DevExpress.XtraBars

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum

    ''' <summary>
    ''' This stub carries no data, unlike DevExpress, where e.Item gives the clicked item and e.Link
    ''' its link.
    ''' </summary>
    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    Public Class BarItem
        Private m_Caption As String
        Private ReadOnly m_Links As New List(Of Control)

        Public Property Id As Integer
        Public Property Name As String
        ''' <summary>
        ''' Alignment, EditWidth and RibbonStyle are only stored in this stub and nothing reads
        ''' them, so a status item set to Right stays in flow order and every ribbon button looks
        ''' alike, unlike DevExpress.
        ''' </summary>
        Public Property Alignment As BarItemLinkAlignment
        Public Property EditWidth As Integer
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
        Public ReadOnly Property ImageOptions As New Utils.ImageOptions

        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)

        Public Property Caption As String
            Get
                Return m_Caption
            End Get
            Set(value As String)
                m_Caption = value
                For Each link As Control In m_Links
                    link.Text = value
                Next
            End Set
        End Property

        ''' <summary>
        ''' Shows the item on link: the control's text follows Caption and a click on it raises ItemClick.
        ''' </summary>
        Friend Function CreateLink(link As Control) As Control
            link.Text = Caption
            AddHandler link.Click, Sub() RaiseEvent ItemClick(Me, New ItemClickEventArgs)
            m_Links.Add(link)
            Return link
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
    End Enum

    Public Class RibbonForm
        Inherits Form

        Public ReadOnly Property IconOptions As New IconOptions(Me)
    End Class

    Public Class IconOptions
        Private ReadOnly m_Form As Form

        Friend Sub New(form As Form)
            m_Form = form
        End Sub

        Public Property Icon As Icon
            Get
                Return m_Form.Icon
            End Get
            Set(value As Icon)
                m_Form.Icon = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Shows each page as a tab, and on it each group as a box of buttons for its item links.
    ''' </summary>
    Public Class RibbonControl
        Inherits XtraEditors.PanelControl

        Public Property MaxItemId As Integer
        Public ReadOnly Property ApplicationButtonImageOptions As New Utils.ImageOptions
        Public ReadOnly Property ExpandCollapseItem As New BarItem
        Public ReadOnly Property SearchEditItem As New BarItem
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property Pages As New List(Of RibbonPage)

        ''' <summary>
        ''' Pages, groups and item links are read once, when the control is created; ones added
        ''' later are never shown in this stub, unlike the DevExpress ribbon.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
            For Each page As RibbonPage In Pages
                Dim groups As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
                For Each group As RibbonPageGroup In page.Groups
                    Dim buttons As New FlowLayoutPanel With {.AutoSize = True, .Location = New Point(3, 16)}
                    For Each item As BarItem In group.ItemLinks
                        buttons.Controls.Add(item.CreateLink(New Button With {.AutoSize = True, .TextImageRelation = TextImageRelation.ImageAboveText,
                                                                              .Image = If(item.ImageOptions.LargeImage, item.ImageOptions.Image)}))
                    Next
                    Dim box As New GroupBox With {.Text = group.Text, .AutoSize = True}
                    box.Controls.Add(buttons)
                    groups.Controls.Add(box)
                Next
                Dim tab As New TabPage(page.Text)
                tab.Controls.Add(groups)
                tabs.TabPages.Add(tab)
            Next
            Controls.Add(tabs)
            MyBase.OnCreateControl()
        End Sub
    End Class

    Public Class RibbonQuickAccessToolbar
        Public Property ShowCustomizeItem As Boolean
    End Class

    Public Class RibbonPage
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    Public Class RibbonPageGroup
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property ItemLinks As New List(Of BarItem)
    End Class

    ''' <summary>
    ''' A bar along the form that shows the captions of its item links.
    ''' </summary>
    Public Class RibbonStatusBar
        Inherits FlowLayoutPanel

        Public ReadOnly Property ItemLinks As New List(Of BarItem)

        Protected Overrides Sub OnCreateControl()
            For Each item As BarItem In ItemLinks
                Controls.Add(item.CreateLink(New Label With {.AutoSize = True}))
            Next
            MyBase.OnCreateControl()
        End Sub
    End Class

End Namespace
