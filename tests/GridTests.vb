Imports ClosedXML.Excel
Imports LORVAVEX.MINETRA.WinForms.eBook

''' <summary>
''' Drives the import window's ribbon buttons and checks the windows, files and stored rows that
''' they produce.
''' </summary>
Public Class GridTests
    Inherits WindowTest

    ''' <summary>
    ''' The column captions that both the preview page and the first row of the exported sheet must
    ''' show, in this order.
    ''' </summary>
    Private Shared ReadOnly Header As String() = {"Archivo", "Folio Interno", "UUID", "Fecha de Captura", "Mensaje"}

    ''' <summary>
    ''' Three vouchers give three grid rows, so each test can tell the header, the rows and their
    ''' order apart.
    ''' </summary>
    Private Sub ImportThreeVouchers()
        Click("Importar Excel", Book("tres.xlsx", Voucher("G-1"), Voucher("G-2"), Voucher("G-3")), "Yes")
    End Sub

    <Fact>
    Public Sub VistaPreviaShowsTheGridOnPagesWithoutAPrinter()
        ImportThreeVouchers()
        Click("Vista Previa")

        Dim preview As Form = Application.OpenForms.Cast(Of Form)().Single(Function(window) window.Text = "Print Preview")
        Dim page As String = Controls(preview).OfType(Of Label)().Single().Text
        Assert.StartsWith("Información de Importación", page)
        Assert.Matches(String.Join(" +", Header), page)
        ' Archivo shows the file name without its extension, and the folio comes out as F-
        ' followed by the voucher's name.
        Assert.Matches("tres +F-G-1 +G-1 .+ Importado OK", page)
        ' G-2 and G-3 on neighbouring lines shows that the rows stay in grid order on one page.
        Assert.Matches("G-2[^\n]*\n[^\n]*G-3", page)
    End Sub

    <Fact>
    Public Sub ExportarExcelWritesTheGridToABookAndHandsItToTheDesktop()
        ImportThreeVouchers()
        Dim opened As String = IO.Path.Combine(Folder, "opened")
        ' The script writes its first argument to "opened". Putting Folder first in PATH makes the
        ' Process.Start("xdg-open", ...) in CLS_Excel run this script, so the test learns the
        ' exported file's path without a desktop.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "xdg-open"), $"#!/bin/sh{vbLf}echo ""$1"" > ""{opened}""{vbLf}")
        Process.Start("chmod", $"+x ""{Folder}/xdg-open""").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & Environment.GetEnvironmentVariable("PATH"))

        Click("Exportar Excel")

        ' Process.Start does not wait for the script, so the test polls for up to 5000 ms until
        ' the path has been written.
        Assert.True(Threading.SpinWait.SpinUntil(Function() IO.File.Exists(opened) AndAlso New IO.FileInfo(opened).Length > 0, 5000))
        Using book As New XLWorkbook(IO.File.ReadAllText(opened).Trim())
            Dim rows = book.Worksheet(1).RangeUsed().Rows().Select(Function(row) row.Cells().Select(Function(cell) cell.GetString()).ToArray()).ToList()
            Assert.Equal(Header, rows(0))
            ' Row 2 is the second voucher, after the header; index 3, the capture date, is skipped
            ' because its value changes from run to run. The 4 rows are the header and three
            ' vouchers.
            Assert.Equal({"tres", "F-G-2", "G-2", "Importado OK"}, rows(2).Where(Function(text, index) index <> 3))
            Assert.Equal(4, rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub InformacionImportadaListsTheStoredVouchers()
        Sql("INSERT INTO calmera_vouchers (folio_interno, fecha_captura, uuid) VALUES ('F-1', now(), 'I-1'), ('F-2', now(), 'I-2')")
        Click("Información Importada")

        Dim report As Form = Application.OpenForms.Cast(Of Form)().Single(Function(window) window.Text = "Información Importada")
        Dim rows As DataTable = Controls(report).OfType(Of DataGridView)().Single().DataSource
        Assert.Equal({"I-1", "I-2"}, rows.Rows.Cast(Of DataRow)().Select(Function(row) row("UUID")))
    End Sub

    <Fact>
    Public Sub AnUnknownReportShowsNotFound()
        ' With the key renamed, the report lookup finds nothing; Finally puts the key back so the
        ' other tests still find the report.
        Sql("UPDATE reports SET report_key = 'scr_off' WHERE report_key = 'scr_InfoImportCalmera'")
        Try
            Assert.Equal({"BarButtonItem1_ItemClick: No se encontró el reporte para visualizar"}, Click("Información Importada", "OK"))
        Finally
            Sql("UPDATE reports SET report_key = 'scr_InfoImportCalmera' WHERE report_key = 'scr_off'")
        End Try
    End Sub

    <Fact>
    Public Sub TheOtherButtonsLeaveARunningImportGuarded()
        ' The guard is protected, so reflection reads it; setting it to False stands for an import
        ' still running, and no button may set it back to True.
        Dim guard As Reflection.FieldInfo = GetType(LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm).GetField("bEnableEvents", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        guard.SetValue(Form, False)
        For Each caption As String In {"Información Importada", "Vista Previa", "Exportar Excel"}
            Click(caption)
            Assert.False(guard.GetValue(Form), caption)
        Next
    End Sub
End Class
