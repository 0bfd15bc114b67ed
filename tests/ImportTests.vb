Imports LORVAVEX.MINETRA.Satelites.GuardataCalmera.Forms

''' <summary>
''' Each test starts from the base class's empty table, a fresh window and its own temporary folder.
''' </summary>
Public Class ImportTests
    Inherits WindowTest

    <Fact>
    Public Sub SubMainOpensTheWindowWithItsRibbonAndName()
        Dim buttons As String() = Nothing, labels As String() = Nothing
        ' The timer stops on its first tick, so it reads the newest import window only once and
        ' then closes it.
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick,
                Sub()
                    timer.Stop()
                    Dim window As CalmeraVoucherImportForm = Application.OpenForms.OfType(Of CalmeraVoucherImportForm)().Last()
                    buttons = Controls(window).OfType(Of Button)().Select(Function(button) button.Text).ToArray()
                    labels = Controls(window).OfType(Of Label)().Select(Function(label) label.Text).ToArray()
                    window.Close()
                End Sub
            timer.Start()
            GetType(CalmeraVoucherImportForm).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        ' Button order is the depth-first order returned by Controls.
        Assert.Equal({"Importar Excel", "Directorio", "Información Importada", "Vista Previa", "Exportar Excel"}, buttons)
        Assert.Contains("xGDC480010", labels)
    End Sub

    <Fact>
    Public Sub ImportExcelSavesNewUuidsListsStoredOnesAndArchivesTheFile()
        ' Seeding U-2 makes that row report an existing UUID.
        Sql("INSERT INTO calmera_vouchers (folio_interno, fecha_captura, uuid) VALUES ('F-0', now(), 'U-2')")
        ' U-1 appears twice, so its second occurrence also reports as existing; the table then
        ' holds F-0, U-1 and U-3, which is three rows.
        Dim path As String = Book("calmera.xlsx", Voucher("U-1"), Voucher("U-2"), Voucher("U-3"), Voucher("U-1"))

        ' The path answers the file dialog and "Yes" answers the dialog that follows it.
        Click("Importar Excel", path, "Yes")

        Assert.Equal({"calmera|F-U-1|U-1|Importado OK", "calmera|F-U-2|U-2|El UUID ya existe", "calmera|F-U-3|U-3|Importado OK", "calmera|F-U-1|U-1|El UUID ya existe"}, GridRows())
        Assert.Equal(3, Sql("SELECT * FROM calmera_vouchers").Rows.Count)
        Assert.Equal(New Date(2024, 3, 15), Sql("SELECT fecha_captura FROM calmera_vouchers WHERE uuid = 'U-3'").Rows(0)(0))
        ' A successful import moves the book from the temporary folder into Archive.
        Assert.False(IO.File.Exists(path))
        Assert.True(IO.File.Exists(IO.Path.Combine(Archive, "calmera.xlsx")))
    End Sub

    <Fact>
    Public Sub DirectorioImportsEveryBookUnderTheFolder()
        ' D-2 is seeded so uno.xlsx's second row is reported as existing.
        Sql("INSERT INTO calmera_vouchers (folio_interno, fecha_captura, uuid) VALUES ('F-0', now(), 'D-2')")
        Book("uno.xlsx", Voucher("D-1"), Voucher("D-2"))
        Book("sub/dos.xlsx", Voucher("D-3"))

        ' Only the folder answer is given, so no confirmation dialog is expected.
        Click("Directorio", Folder)

        ' File order isn't asserted; the ordering puts uno.xlsx rows first, and because the sort
        ' is stable they keep their grid order.
        Assert.Equal({"uno.xlsx|F-D-1|D-1|Importado OK", "uno.xlsx|F-D-2|D-2|El UUID ya existe", "dos.xlsx|F-D-3|D-3|Importado OK"},
                     GridRows().OrderByDescending(Function(row) row.StartsWith("uno")))
        Assert.Equal(3, Sql("SELECT * FROM calmera_vouchers").Rows.Count)
        ' No book is left anywhere under the folder, subfolders included.
        Assert.Empty(IO.Directory.GetFiles(Folder, "*.xlsx", IO.SearchOption.AllDirectories))
        Assert.True(IO.File.Exists(IO.Path.Combine(Archive, "dos.xlsx")))
    End Sub

    <Theory>
    <InlineData(Nothing, "El Documento malo.xls no tiene el Formato Adecuado")>
    <InlineData("ayer", "La columna Fecha Captura del documento malo.xls no tiene el formato Adecuado")>
    Public Sub ABadCellRejectsTheWholeFile(captureDate As String, message As String)
        ' The second row carries either a blank date or the text "ayer".
        Dim path As String = Book("malo.xlsx", Voucher("B-1"), {"F-2", captureDate, "B-2"})

        ' "OK" dismisses the error message, whose text is the last one recorded.
        Assert.Equal(message, Click("Importar Excel", path, "Yes", "OK").Last())

        ' Even the valid first row isn't saved, and the book stays where it was.
        Assert.Empty(GridRows())
        Assert.Empty(Sql("SELECT * FROM calmera_vouchers").Rows)
        Assert.True(IO.File.Exists(path))
    End Sub

    <Fact>
    Public Sub AnUnreadableFileIsNeitherImportedNorMoved()
        Book("a.xlsx", Voucher("R-1"))
        Dim unreadable As String = IO.Path.Combine(Folder, "b.xlsx")
        ' A text file with an .xlsx name.
        IO.File.WriteAllText(unreadable, "no es un libro")

        Click("Directorio", Folder)
        Assert.Equal({"a.xlsx|F-R-1|R-1|Importado OK"}, GridRows())
        Assert.Equal(1, Sql("SELECT * FROM calmera_vouchers").Rows.Count)
        Assert.True(IO.File.Exists(unreadable))

        ' Picked directly, the unreadable file is still left in place.
        Click("Importar Excel", unreadable, "Yes")
        Assert.True(IO.File.Exists(unreadable))
    End Sub
End Class
