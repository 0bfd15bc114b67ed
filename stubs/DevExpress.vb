' Stand-in for the rest of the DevExpress WinForms suite that this program uses (DevExpress.Utils,
' XtraEditors, XtraLayout, XtraSplashScreen, XtraWaitForm), which no registry here serves: a small
' working replacement on System.Windows.Forms with the members that this program calls.

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Class ImageOptions
        Public Property Image As Image
        Public Property LargeImage As Image
        Public Property LargeImageIndex As Integer
        Public Property AllowGlyphSkinning As DefaultBoolean
    End Class

    Public Class AppearanceObject
        Public Property ForeColor As Color
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    Public Class AppearanceOptions
        Public Property UseForeColor As Boolean
    End Class

    Public Class ImageCollection
        Implements ISupportInitialize

        Public Property ImageStream As ImageCollectionStreamer
        Public ReadOnly Property Images As New ImageKeys

        Private Sub Initialize() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ImageKeys
        Private ReadOnly m_Names As New Dictionary(Of Integer, String)

        Public Sub SetKeyName(index As Integer, name As String)
            m_Names(index) = name
        End Sub
    End Class

    ''' <summary>
    ''' The images of an ImageCollection as the designer keeps them in the form's resources. The
    ''' resource reader creates it from the stream of the resource's file; nothing reads them here.
    ''' </summary>
    Public Class ImageCollectionStreamer
        Public Sub New(stream As IO.Stream)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' A panel that takes the designer's BeginInit and EndInit; the other controls here build on it.
    ''' </summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Private Sub Initialize() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemProgressBar
        Implements ISupportInitialize

        Private Sub Initialize() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraLayout

    Public Class BaseLayoutItem
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property TextVisible As Boolean

        Private Sub Initialize() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Public Property Control As Control
        Public Property TextSize As Size
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Public Property EnableIndentsWithoutBorders As Utils.DefaultBoolean
        Public Property GroupBordersVisible As Boolean
        Public ReadOnly Property Items As New List(Of BaseLayoutItem)
    End Class

    ''' <summary>
    ''' Keeps the controls of its Root group's items where the designer placed them, growing with it.
    ''' </summary>
    Public Class LayoutControl
        Inherits XtraEditors.PanelControl

        Public Property Root As LayoutControlGroup

        Protected Overrides Sub OnCreateControl()
            For Each item As LayoutControlItem In Root.Items
                Controls.Add(item.Control)
                item.Control.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Next
            MyBase.OnCreateControl()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraWaitForm

    ''' <summary>
    ''' The base of the wait forms that SplashScreenManager shows.
    ''' </summary>
    Public MustInherit Class WaitForm
        Inherits Form

        Public MustOverride Sub SetCaption(caption As String)
        Public MustOverride Sub SetDescription(description As String)
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    ''' <summary>
    ''' Shows a new instance of the given wait form over its owner while work runs, and closes it.
    ''' </summary>
    Public Class SplashScreenManager
        Private ReadOnly m_Owner As Form
        Private ReadOnly m_WaitFormType As Type
        Private m_WaitForm As XtraWaitForm.WaitForm

        Public Property ClosingDelay As Integer

        Public Sub New(owner As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            m_Owner = owner
            m_WaitFormType = waitFormType
        End Sub

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return m_WaitForm IsNot Nothing AndAlso m_WaitForm.Visible
            End Get
        End Property

        Public Sub ShowWaitForm()
            m_WaitForm = CType(Activator.CreateInstance(m_WaitFormType), XtraWaitForm.WaitForm)
            m_WaitForm.Show(m_Owner)
            m_WaitForm.Refresh()
        End Sub

        Public Sub SetWaitFormCaption(caption As String)
            m_WaitForm.SetCaption(caption)
            m_WaitForm.Refresh()
        End Sub

        Public Sub SetWaitFormDescription(description As String)
            m_WaitForm.SetDescription(description)
            m_WaitForm.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            m_WaitForm.Close()
            m_WaitForm = Nothing
        End Sub
    End Class

End Namespace
