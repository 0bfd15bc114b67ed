Imports DevExpress.XtraBars

Namespace LORVAVEX.MINETRA.WinForms

    ''' <summary>
    ''' The program's window: the ribbon on top, ClientPanel for the window's own controls, and a
    ''' status bar with the window's name and the program's message.
    ''' </summary>
    Public Class eBookGeneralRibbonForm
        Inherits Ribbon.RibbonForm

        ''' <summary>
        ''' The re-entry guard of the ribbon handlers: True once the form is open.
        ''' </summary>
        Protected bEnableEvents As Boolean
        Protected ReadOnly RibbonControl As New Ribbon.RibbonControl With {.Dock = DockStyle.Top}
        Protected ReadOnly ClientPanel As New DevExpress.XtraEditors.PanelControl With {.Dock = DockStyle.Fill}
        Protected ReadOnly GeneralSmallImageCollection As New DevExpress.Utils.ImageCollection
        Protected ReadOnly RepositoryItemProgressBar1 As New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Protected ReadOnly FormNameBarStaticItem As New BarStaticItem
        Friend ReadOnly MessageBarStaticItem As New BarStaticItem

        Public Sub New()
            Dim statusBar As New Ribbon.RibbonStatusBar With {.Dock = DockStyle.Bottom, .AutoSize = True}
            statusBar.ItemLinks.AddRange({FormNameBarStaticItem, MessageBarStaticItem})
            Controls.AddRange({ClientPanel, RibbonControl, statusBar})
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            bEnableEvents = True
            MyBase.OnLoad(e)
        End Sub
    End Class

End Namespace
