<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalmeraVoucherImportForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Descartar invalida al formulario para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalmeraVoucherImportForm))
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ImportExcelBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.DirectoryBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SearchBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ImportGridControl = New DevExpress.XtraGrid.GridControl()
        Me.ImportGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnsArchivo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFolioInterno = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFHACaptura = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUUID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMensaje = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(Global.GeneralWaitForm), True, True)
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.ImportGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ImportBarButtonItem, Me.DirectoryBarButtonItem, Me.SearchBarButtonItem, Me.ImportExcelBarButtonItem, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4})
        Me.RibbonControl.MaxItemId = 17
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(800, 141)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 141)
        Me.ClientPanel.Size = New System.Drawing.Size(800, 285)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "1412975925_Revert.png")
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup3})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Opciones"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.ImportExcelBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.DirectoryBarButtonItem)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Herramientas"
        '
        'ImportExcelBarButtonItem
        '
        Me.ImportExcelBarButtonItem.Caption = "Importar Excel"
        Me.ImportExcelBarButtonItem.Id = 12
        Me.ImportExcelBarButtonItem.ImageOptions.Image = My.Resources.Resources.xlsx_mac_256_32_35886
        Me.ImportExcelBarButtonItem.Name = "ImportExcelBarButtonItem"
        Me.ImportExcelBarButtonItem.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'DirectoryBarButtonItem
        '
        Me.DirectoryBarButtonItem.Caption = "Directorio"
        Me.DirectoryBarButtonItem.Id = 10
        Me.DirectoryBarButtonItem.ImageOptions.Image = CType(resources.GetObject("DirectoryBarButtonItem.ImageOptions.Image"), System.Drawing.Image)
        Me.DirectoryBarButtonItem.ImageOptions.LargeImage = CType(resources.GetObject("DirectoryBarButtonItem.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.DirectoryBarButtonItem.Name = "DirectoryBarButtonItem"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarButtonItem1)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Reporte"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Información Importada"
        Me.BarButtonItem1.Id = 13
        Me.BarButtonItem1.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItem2)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItem4)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Herramientas"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Vista Previa"
        Me.BarButtonItem2.Id = 14
        Me.BarButtonItem2.ImageOptions.Image = CType(resources.GetObject("BarButtonItem2.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem2.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem2.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Exportar Excel"
        Me.BarButtonItem4.Id = 16
        Me.BarButtonItem4.ImageOptions.Image = My.Resources.Resources._2
        Me.BarButtonItem4.Name = "BarButtonItem4"
        Me.BarButtonItem4.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'ImportBarButtonItem
        '
        Me.ImportBarButtonItem.Caption = "Archivo Excel"
        Me.ImportBarButtonItem.Id = 9
        Me.ImportBarButtonItem.ImageOptions.LargeImage = CType(resources.GetObject("ImportBarButtonItem.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ImportBarButtonItem.Name = "ImportBarButtonItem"
        '
        'SearchBarButtonItem
        '
        Me.SearchBarButtonItem.Caption = "Buscar"
        Me.SearchBarButtonItem.Id = 11
        Me.SearchBarButtonItem.ImageOptions.Image = CType(resources.GetObject("SearchBarButtonItem.ImageOptions.Image"), System.Drawing.Image)
        Me.SearchBarButtonItem.ImageOptions.LargeImage = CType(resources.GetObject("SearchBarButtonItem.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.SearchBarButtonItem.ImageOptions.LargeImageIndex = 2
        Me.SearchBarButtonItem.Name = "SearchBarButtonItem"
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.RibbonControl
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(752, 237)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.ImportGridControl)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(800, 285)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'ImportGridControl
        '
        Me.ImportGridControl.Location = New System.Drawing.Point(12, 12)
        Me.ImportGridControl.MainView = Me.ImportGridView
        Me.ImportGridControl.MenuManager = Me.RibbonControl
        Me.ImportGridControl.Name = "ImportGridControl"
        Me.ImportGridControl.Size = New System.Drawing.Size(776, 261)
        Me.ImportGridControl.TabIndex = 4
        Me.ImportGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ImportGridView})
        '
        'ImportGridView
        '
        Me.ImportGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnsArchivo, Me.GridColumnFolioInterno, Me.GridColumnFHACaptura, Me.GridColumnUUID, Me.GridColumnMensaje})
        Me.ImportGridView.GridControl = Me.ImportGridControl
        Me.ImportGridView.Name = "ImportGridView"
        Me.ImportGridView.OptionsView.ShowViewCaption = True
        Me.ImportGridView.ViewCaption = "Información de Importación"
        '
        'GridColumnsArchivo
        '
        Me.GridColumnsArchivo.Caption = "Archivo"
        Me.GridColumnsArchivo.FieldName = "Archivo"
        Me.GridColumnsArchivo.Name = "GridColumnsArchivo"
        Me.GridColumnsArchivo.OptionsColumn.AllowEdit = False
        Me.GridColumnsArchivo.OptionsColumn.ReadOnly = True
        Me.GridColumnsArchivo.Visible = True
        Me.GridColumnsArchivo.VisibleIndex = 0
        '
        'GridColumnFolioInterno
        '
        Me.GridColumnFolioInterno.Caption = "Folio Interno"
        Me.GridColumnFolioInterno.FieldName = "FolioInterno"
        Me.GridColumnFolioInterno.Name = "GridColumnFolioInterno"
        Me.GridColumnFolioInterno.OptionsColumn.AllowEdit = False
        Me.GridColumnFolioInterno.OptionsColumn.ReadOnly = True
        Me.GridColumnFolioInterno.Visible = True
        Me.GridColumnFolioInterno.VisibleIndex = 1
        '
        'GridColumnFHACaptura
        '
        Me.GridColumnFHACaptura.Caption = "Fecha de Captura"
        Me.GridColumnFHACaptura.FieldName = "FHACaptura"
        Me.GridColumnFHACaptura.Name = "GridColumnFHACaptura"
        Me.GridColumnFHACaptura.OptionsColumn.AllowEdit = False
        Me.GridColumnFHACaptura.OptionsColumn.ReadOnly = True
        Me.GridColumnFHACaptura.Visible = True
        Me.GridColumnFHACaptura.VisibleIndex = 3
        '
        'GridColumnUUID
        '
        Me.GridColumnUUID.Caption = "UUID"
        Me.GridColumnUUID.FieldName = "UUID"
        Me.GridColumnUUID.Name = "GridColumnUUID"
        Me.GridColumnUUID.OptionsColumn.AllowEdit = False
        Me.GridColumnUUID.OptionsColumn.ReadOnly = True
        Me.GridColumnUUID.Visible = True
        Me.GridColumnUUID.VisibleIndex = 2
        '
        'GridColumnMensaje
        '
        Me.GridColumnMensaje.AppearanceCell.ForeColor = System.Drawing.Color.Gray
        Me.GridColumnMensaje.AppearanceCell.Options.UseForeColor = True
        Me.GridColumnMensaje.Caption = "Mensaje"
        Me.GridColumnMensaje.FieldName = "Mensaje"
        Me.GridColumnMensaje.Name = "GridColumnMensaje"
        Me.GridColumnMensaje.OptionsColumn.AllowEdit = False
        Me.GridColumnMensaje.OptionsColumn.ReadOnly = True
        Me.GridColumnMensaje.Visible = True
        Me.GridColumnMensaje.VisibleIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(800, 285)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.ImportGridControl
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(780, 265)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'SplashScreenManager1
        '
        Me.SplashScreenManager1.ClosingDelay = 500
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "BarButtonItem3"
        Me.BarButtonItem3.Id = 15
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'CalmeraVoucherImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.IconOptions.Icon = CType(resources.GetObject("xGDC480010.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "xGDC480010"
        Me.Text = "Importación de Comprobantes [Calmera]"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.ImportGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImportBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents DirectoryBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SearchBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ImportGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents ImportGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridColumnsArchivo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFolioInterno As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFHACaptura As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUUID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnMensaje As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ImportExcelBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Private WithEvents SplashScreenManager2 As DevExpress.XtraSplashScreen.SplashScreenManager
    Friend WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
End Class
