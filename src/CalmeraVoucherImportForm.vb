Imports DevExpress.Utils.Menu
Imports LORVAVEX.MINETRA.Common.Messanging.MinetraMessageStatic
Imports LORVAVEX.MINETRA.Common.Programing.Targets.CoreTarget
Imports DevExpress.Data
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.Satelites.GuardataCalmera.Core.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.GuardataCalmera.Core.EntityObjects


Public Class CalmeraVoucherImportForm

    Private Calmera_BAL As CLS_CalmeraImportExcel_BAL
    Private Calmera_info As CLS_CalmeraImportExcel_Info
    Private m_DataSource As DataTable = Nothing

    Private Sub CalmeraVoucherImportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.FormNameBarStaticItem.Caption = Me.Name

    End Sub

    'Leer Excel 
    Private Sub ImportExcelBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportExcelBarButtonItem.ItemClick
        ' bEnableEvents is the re-entry guard for the ribbon handlers. It is cleared here, and the
        ' Finally restores it whatever the outcome.
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try

                Calmera_info = New CLS_CalmeraImportExcel_Info
                Calmera_BAL = New CLS_CalmeraImportExcel_BAL

                Dim dt As DataTable
                Dim dtInfoCalmera As DataTable
                Dim FilePath As String = CLS_FileAccess.PerformOpenFileDialog("Importacion de xlsx", "xlsx files (*.xlsx)|*.xlsx", ".xlsx")

                If Not String.IsNullOrWhiteSpace(FilePath) Then
                    Dim result As DialogResult = MessageBox.Show(String.Format("Desea Importar el archivo xlsx seleccionado ?{0}{1}", vbCrLf, FilePath.Trim()), "Información", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result = DialogResult.Yes Then
                        Dim NombreArchivo As String = System.IO.Path.GetFileNameWithoutExtension(FilePath)
                        SplashScreenManager1.ShowWaitForm()
                        SplashScreenManager1.SetWaitFormCaption("Obteniendo información")
                        SplashScreenManager1.SetWaitFormDescription("Validando xlsx...")

                        ' A new table for each import means the grid shows only this run's
                        ' results.
                        m_DataSource = CreateSourceTable()
                        ImportGridControl.DataSource = m_DataSource

                        Try
                            dt = LeerExcel(FilePath)
                        Catch ex As Exception
                            dt = Nothing
                        End Try

                        If dt IsNot Nothing Then
                            SplashScreenManager1.SetWaitFormCaption("Obteniendo información")
                            SplashScreenManager1.SetWaitFormDescription($"Se encontraron {dt.Rows.Count.ToString()} registros")
                            ' The stored records are loaded once for the whole file.
                            dtInfoCalmera = Calmera_BAL.GetInfoCalmera()
                            Dim contador As Integer = 1
                            For Each row As DataRow In dt.Rows
                                SplashScreenManager1.SetWaitFormCaption("Importando información")
                                SplashScreenManager1.SetWaitFormDescription($"importando {contador.ToString()} / {dt.Rows.Count.ToString()}")
                                Call ImportInfo(row, NombreArchivo, dtInfoCalmera)
                                ' Keeps the last added row focused so the grid follows the import.
                                ImportGridView.FocusedRowHandle = m_DataSource.Rows.Count - 1
                                contador = contador + 1
                            Next

                            ' The archive goes under the folder of the executing assembly, not
                            ' next to the source file.
                            Dim DocumentosProcesed = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                            Call MoverArchivo(FilePath, DocumentosProcesed)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Closed before the message box. The Finally checks visibility first, so it does
                ' not close the form twice.
                SplashScreenManager1.CloseWaitForm()
                MessageBox.Show($"ImportExcelBarButtonItem_ItemClick: {ex.Message}")
            Finally
                Me.bEnableEvents = True
                Me.Cursor = Cursors.Default
                If SplashScreenManager1.IsSplashFormVisible Then
                    SplashScreenManager1.CloseWaitForm()
                End If
            End Try
        End If


    End Sub

    Private Sub DirectoryBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles DirectoryBarButtonItem.ItemClick
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try

                m_DataSource = CreateSourceTable()
                ImportGridControl.DataSource = m_DataSource

                Dim path As String = CLS_Directory.SelectPath()

                If Not String.IsNullOrEmpty(path) Then
                    GetDirectoryFiles(path, True)
                End If
            Catch ex As Exception
                MessageBox.Show($"{ex.Message}{vbCrLf}{ex.StackTrace}", "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Me.bEnableEvents = True
                Me.Cursor = Cursors.Default
                If SplashScreenManager1.IsSplashFormVisible Then
                    SplashScreenManager1.CloseWaitForm()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Archives into an "Importacion de xlsx" folder under PathImport and creates that folder if it
    ''' is missing. For example, source X\abc.xlsx with PathImport E goes to E\Importacion de
    ''' xlsx\abc.xlsx.
    ''' </summary>
    Public Sub MoverArchivo(ByVal ProcessedPath As String, ByVal PathImport As String)

        Dim nombreDocumento As String = System.IO.Path.GetFileNameWithoutExtension(ProcessedPath)
        PathImport = PathImport + String.Format("\{0}", "Importacion de xlsx")
        If Not System.IO.Directory.Exists(PathImport) Then
            System.IO.Directory.CreateDirectory(PathImport)
        End If
        PathImport = System.IO.Path.Combine(PathImport, nombreDocumento + ".xlsx")

        ' File.Move throws when the destination exists, so in that case the source is deleted
        ' instead and the move below is skipped.
        If System.IO.File.Exists(PathImport) Then
            System.IO.File.Delete(ProcessedPath)
        End If
        If System.IO.File.Exists(ProcessedPath) Then
            System.IO.File.Move(ProcessedPath, PathImport)
        End If
    End Sub

    ''' <summary>
    ''' Saves the row only when its UUID is not in dtInfoCalmera. In both cases it adds a result
    ''' row whose Mensaje tells which outcome happened.
    ''' </summary>
    Private Sub ImportInfo(ByVal row As DataRow, ByVal NombreDeArchivo As String, ByVal dtInfoCalmera As DataTable)

        Calmera_info = New CLS_CalmeraImportExcel_Info
        Calmera_BAL = New CLS_CalmeraImportExcel_BAL

        ' Quotes are doubled so an apostrophe in a UUID cannot end the string literal in the
        ' Select filter. Each record saved is added to the table passed in, so a UUID repeated
        ' later in the same run is found too.
        Dim dtRow() As DataRow = dtInfoCalmera.Select($"UUID = '{row("UUID").ToString().Replace("'", "''")}'")
        If dtRow.Length = 0 Then
            With Calmera_info
                .FolioInterno = row("FolioInterno").ToString()
                .FechaCaptura = row("FHACaptura").ToString()
                .UUID = row("UUID").ToString
            End With
            Calmera_BAL.Save(Calmera_info)
            dtInfoCalmera.Rows.Add(Calmera_info.FolioInterno, Calmera_info.FechaCaptura, Calmera_info.UUID)

            Dim drow As DataRow = m_DataSource.NewRow()
            drow("Archivo") = NombreDeArchivo
            drow("FolioInterno") = row("FolioInterno").ToString()
            drow("FHACaptura") = row("FHACaptura").ToString()
            drow("UUID") = row("UUID").ToString()
            drow("Mensaje") = "Importado OK"
            m_DataSource.Rows.Add(drow)
        Else
            Dim drow As DataRow = m_DataSource.NewRow()
            drow("Archivo") = NombreDeArchivo
            drow("FolioInterno") = row("FolioInterno").ToString()
            drow("FHACaptura") = row("FHACaptura").ToString()
            drow("UUID") = row("UUID").ToString()
            drow("Mensaje") = "El UUID ya existe"
            m_DataSource.Rows.Add(drow)
        End If
    End Sub
    Private Sub GetDirectoryFiles(ByVal Directory As String, ByVal MoveTXT As Boolean)

        Try
            Dim DocumentosProcesed = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            SetProgramMessage("Obteniendo información del directorio...")
            SplashScreenManager1.ShowWaitForm()

            Dim oDir As New System.IO.DirectoryInfo(Directory)
            ' AllDirectories includes every subfolder.
            Dim oFiles() As System.IO.FileInfo = oDir.GetFiles("*.xlsx", System.IO.SearchOption.AllDirectories)

            SplashScreenManager1.SetWaitFormCaption("Obteniendo información")

            Calmera_info = New CLS_CalmeraImportExcel_Info
            Calmera_BAL = New CLS_CalmeraImportExcel_BAL
            Dim dt As DataTable

            Dim dtInfoCalmera As DataTable
            ' The stored records are loaded once for all files in the folder.
            dtInfoCalmera = Calmera_BAL.GetInfoCalmera()

            ' DoEvents lets the wait form and grid repaint. bEnableEvents stays False meanwhile,
            ' so the guarded ribbon handlers do nothing.
            Application.DoEvents()
            Dim ContadorArchivos As Integer = 1
            SetProgramMessage("Inicia el ciclo entre los documentos...")
            SplashScreenManager1.SetWaitFormDescription("Validando xlsx...")
            For Each File As System.IO.FileInfo In oFiles
                Try
                    dt = LeerExcel(File.FullName)
                Catch ex As Exception
                    dt = Nothing
                End Try

                If dt IsNot Nothing Then
                    SplashScreenManager1.SetWaitFormCaption("Obteniendo información")
                    SplashScreenManager1.SetWaitFormDescription($"Se encontraron {dt.Rows.Count.ToString()} registros")

                    Dim contador As Integer = 1
                    For Each row As DataRow In dt.Rows
                        SplashScreenManager1.SetWaitFormCaption("Importando información")
                        SplashScreenManager1.SetWaitFormDescription($"importando {contador.ToString()} / {dt.Rows.Count.ToString()}")
                        ' Folder imports record the file name with its extension, while the
                        ' single-file import records it without.
                        Call ImportInfo(row, File.Name, dtInfoCalmera)
                        ImportGridView.FocusedRowHandle = m_DataSource.Rows.Count - 1
                        contador = contador + 1
                    Next
                    Call MoverArchivo(File.FullName, DocumentosProcesed)
                End If

                Application.DoEvents()
            Next
        Catch ex As Exception
            If SplashScreenManager1.IsSplashFormVisible Then
                SplashScreenManager1.CloseWaitForm()
            End If
            ' Rethrown with the message and stack trace, and DirectoryBarButtonItem_ItemClick
            ' shows them.
            Throw New Exception($"{ex.Message}: {vbCrLf}{ex.StackTrace}")
        Finally
            SetProgramMessage("")
            If SplashScreenManager1.IsSplashFormVisible Then
                SplashScreenManager1.CloseWaitForm()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The columns are untyped strings. Their names must match the FieldName values of the
    ''' ImportGridView columns. LeerExcel uses the same shape and leaves Archivo and Mensaje empty.
    ''' </summary>
    Private Function CreateSourceTable() As DataTable

        Dim MyTable As DataTable = New DataTable

        Dim Columns() = {"Archivo",
                         "FolioInterno",
                         "FHACaptura",
                         "UUID",
                        "Mensaje"}

        For Each Column As String In Columns
            Dim DCol As DataColumn = New DataColumn(Column)
            MyTable.Columns.Add(DCol)
        Next

        Return MyTable

    End Function

    Private Function LeerExcel(FilePath As String) As DataTable
        Dim App As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim Book As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim Hoja As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Shows the wait form only when the caller has not, which is needed after an earlier file
        ' closed it in the folder loop.
        If SplashScreenManager1.IsSplashFormVisible = False Then
            SplashScreenManager1.ShowWaitForm()
            SplashScreenManager1.SetWaitFormCaption("Obteniendo información")
            SplashScreenManager1.SetWaitFormDescription("Validando xlsx...")
        End If

        Dim Rango As Microsoft.Office.Interop.Excel.Range
        Dim NombreArchivo As String = System.IO.Path.GetFileNameWithoutExtension(FilePath)
        Dim fila As DataRow


        Try
            Dim dt As DataTable = CreateSourceTable()
            App = New Microsoft.Office.Interop.Excel.Application
            Book = App.Workbooks.Open(FilePath)
            Hoja = CType(Book.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            Rango = Hoja.UsedRange
            ' Starts at 2 because the first row of the used range is treated as the header.
            ' Columns 1, 2 and 3 are read as folio, capture date and UUID.
            For i As Integer = 2 To Rango.Rows.Count
                fila = dt.NewRow
                Try
                    ' A blank cell has a Value of Nothing, so ToString throws and the inner Catch
                    ' shows the same format error. One bad row rejects the whole file: Return
                    ' Nothing drops the rows already read, and the callers then neither import nor
                    ' move the file.
                    If Not String.IsNullOrEmpty(CType(Rango.Cells(i, 1), Microsoft.Office.Interop.Excel.Range).Value.ToString) And Not String.IsNullOrEmpty(CType(Rango.Cells(i, 2), Microsoft.Office.Interop.Excel.Range).Value.ToString) And Not String.IsNullOrEmpty(CType(Rango.Cells(i, 3), Microsoft.Office.Interop.Excel.Range).Value.ToString) Then
                        fila("FolioInterno") = CType(Rango.Cells(i, 1), Microsoft.Office.Interop.Excel.Range).Value.ToString
                        ' Excel date cells arrive as DateTime values. The date is kept as text in
                        ' the current culture's format, not as a date.
                        If IsDate(CType(Rango.Cells(i, 2), Microsoft.Office.Interop.Excel.Range).Value.ToString) Then
                            fila("FHACaptura") = CType(Rango.Cells(i, 2), Microsoft.Office.Interop.Excel.Range).Value.ToString
                        Else
                            ' The wait form is closed before the message box so the dialog is not
                            ' left behind it. The next call reopens it.
                            If SplashScreenManager1.IsSplashFormVisible Then
                                SplashScreenManager1.CloseWaitForm()
                            End If
                            MessageBox.Show(String.Format("La columna Fecha Captura del documento {0} no tiene el formato Adecuado", NombreArchivo & ".xls"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        End If
                        fila("UUID") = CType(Rango.Cells(i, 3), Microsoft.Office.Interop.Excel.Range).Value.ToString

                        dt.Rows.Add(fila)
                    Else
                        If SplashScreenManager1.IsSplashFormVisible Then
                            SplashScreenManager1.CloseWaitForm()
                        End If
                        MessageBox.Show(String.Format("El Documento {0} no tiene el Formato Adecuado", NombreArchivo & ".xls"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return Nothing
                    End If
                Catch ex As Exception
                    If SplashScreenManager1.IsSplashFormVisible Then
                        SplashScreenManager1.CloseWaitForm()
                    End If
                    MessageBox.Show(String.Format("El Documento {0} no tiene el Formato Adecuado", NombreArchivo & ".xls"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End Try
            Next

            Return dt
        Catch ex As Exception
            Throw New Exception(String.Format("LeerExcel: {0}", ex.Message))
        Finally
            If Book IsNot Nothing Then
                Book.Close()
            End If
            If App IsNot Nothing Then
                App.Quit()
            End If
            releaseObject(App)
            releaseObject(Book)
            releaseObject(Hoja)
        End Try
    End Function

    ''' <summary>
    ''' Calls ReleaseComObject and forces a collection. A Nothing argument throws
    ''' ArgumentNullException, which is swallowed here, so objects that were never created can be
    ''' passed.
    ''' </summary>
    Private Sub releaseObject(obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick

        If Not Me.bEnableEvents Then Return
        Try
            SetProgramMessage("Ejecutando reporte de información importanda")
            Cursor = Cursors.WaitCursor
            Me.bEnableEvents = False

            Dim rBl As New CLS_ReportBAL()
            ' The report is looked up by key. If none is found, an exception is raised and the
            ' Catch shows it.
            Dim reportInfo As CLS_ReportInfo = rBl.GetReport("scr_InfoImportCalmera")
            If reportInfo Is Nothing Then
                Throw New Exception("No se encontró el reporte para visualizar")
            End If

            Dim ReportForm = New LORVAVEX.MINETRA.WinForms.eBook.CLS_Report
            ReportForm.PerformReport(reportInfo.Id, Nothing, 0)
        Catch ex As Exception
            MessageBox.Show($"BarButtonItem1_ItemClick: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            SetProgramMessage("")
            Cursor = Cursors.Default
            Me.bEnableEvents = True
        End Try

    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        If Not Me.bEnableEvents Then Return
        Try
            SetProgramMessage("Generando vista previa")
            Cursor = Cursors.WaitCursor
            Me.bEnableEvents = False

            ImportGridControl.ShowPrintPreview()
        Catch ex As Exception
            MessageBox.Show($"BarButtonItem2_ItemClick: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            SetProgramMessage("")
            Cursor = Cursors.Default
            Me.bEnableEvents = True
        End Try
    End Sub

    Private Sub BarButtonItem4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        If Not Me.bEnableEvents Then Return
        Try
            SetProgramMessage("Exportando datos a Excel")
            Cursor = Cursors.WaitCursor
            Me.bEnableEvents = False

            CLS_Excel.ExportAndOpenExcelFile(ImportGridControl)
        Catch ex As Exception
            MessageBox.Show($"BarButtonItem4_ItemClick: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            SetProgramMessage("")
            Cursor = Cursors.Default
            Me.bEnableEvents = True
        End Try
    End Sub
End Class
