Imports ClosedXML.Excel
Imports Npgsql
Imports LORVAVEX.MINETRA.Satelites.GuardataCalmera.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the window as the program does, clicks its ribbon and answers the dialogs that follow.
''' </summary>
Public MustInherit Class WindowTest
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the test class for each test, so every test gets its own
    ''' import window and its own temporary folder.
    ''' </summary>
    Protected ReadOnly Form As New CalmeraVoucherImportForm
    Protected ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    ''' <summary>
    ''' Shared path beside the form's assembly, in a folder named "Importacion de xlsx"; the tests
    ''' look here for books after a successful import.
    ''' </summary>
    Protected Shared ReadOnly Archive As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CalmeraVoucherImportForm).Assembly.Location), "Importacion de xlsx")

    ''' <summary>
    ''' Tests share the calmera_vouchers table and Application.OpenForms, which is why parallel runs
    ''' are disabled for the assembly; truncating here lets each test count rows from zero.
    ''' </summary>
    Protected Sub New()
        IO.Directory.CreateDirectory(Folder)
        Sql("TRUNCATE calmera_vouchers")
        Form.Show()
    End Sub

    ''' <summary>
    ''' The open forms are copied with ToList first, because closing a form removes it from the
    ''' collection being enumerated.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each window As Form In Application.OpenForms.Cast(Of Form)().ToList()
            window.Close()
        Next
    End Sub

    ''' <summary>
    ''' Each call opens its own connection from the "Minetra" connection string, and the data
    ''' adapter's Fill opens and closes it. Statements such as TRUNCATE or INSERT return no result
    ''' set, so the returned table stays empty.
    ''' </summary>
    Protected Shared Function Sql(command As String) As DataTable
        Dim table As New DataTable
        Using connection As New NpgsqlConnection(Configuration.ConfigurationManager.ConnectionStrings("Minetra").ConnectionString),
              adapter As New NpgsqlDataAdapter(command, connection)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Flattens the control tree depth first, each child followed by its descendants, so buttons
    ''' and grids nested in panels are found and come out in that order.
    ''' </summary>
    Protected Shared Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Controls(child)))
    End Function

    ''' <summary>
    ''' Writes a sheet with the header row and these rows; Nothing leaves a cell blank.
    ''' </summary>
    Protected Function Book(name As String, ParamArray rows()() As Object) As String
        ' The name may hold a subfolder, as in "sub/dos.xlsx", so the parent directory is created
        ' before saving.
        Dim path As String = IO.Path.Combine(Folder, name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Using workbook As New XLWorkbook
            Dim sheet As IXLWorksheet = workbook.AddWorksheet("Hoja1")
            ' The header array is put before the given rows and the whole sequence is written from
            ' A1 down, one array per row.
            sheet.Cell(1, 1).InsertData({New Object() {"Folio", "Fecha", "UUID"}}.Concat(rows))
            workbook.SaveAs(path)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' Folio is "F-" plus the UUID and the date is fixed, so Voucher("U-1") gives {"F-U-1", 15
    ''' March 2024, "U-1"}.
    ''' </summary>
    Protected Shared Function Voucher(uuid As String) As Object()
        Return {"F-" & uuid, New Date(2024, 3, 15), uuid}
    End Function

    ''' <summary>
    ''' Clicks the ribbon button while a timer answers each modal dialog in turn: a path is typed into a
    ''' file or folder dialog, anything else names the button to press. Returns the dialogs' texts.
    ''' </summary>
    Protected Function Click(caption As String, ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim pending As New Queue(Of String)(answers)
        ' A Windows Forms timer ticks on the UI thread, and modal dialogs keep pumping messages,
        ' so it fires while PerformClick below is still blocked.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    ' The newest modal form without a Tag is answered, and the Tag then marks it
                    ' so a dialog that is still closing isn't answered twice.
                    Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(window) window.Modal AndAlso window.Tag Is Nothing)
                    If dialog Is Nothing Then Return
                    dialog.Tag = "answered"
                    ' Message boxes expose their text through the private msgbox_text field when
                    ' it exists; otherwise the window caption is recorded.
                    texts.Add(If(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(dialog), dialog.Text))
                    ' Dequeue throws once more dialogs appear than answers were given.
                    Dim answer As String = pending.Dequeue()
                    ' A file dialog is recognised by its editable combo box, and a folder dialog
                    ' by its tree view.
                    Dim fileName As ComboBox = dialog.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown)
                    Dim folders As TreeView = dialog.Controls.OfType(Of TreeView)().FirstOrDefault()
                    ' An answer that isn't a rooted path is used as it is, as a button caption.
                    If Not IO.Path.IsPathRooted(answer) Then
                    ElseIf fileName IsNot Nothing Then
                        fileName.Text = answer
                        answer = "Open"
                    Else
                        ' The folder tree is walked from the "My Computer" node into its first
                        ' child, then one level per "/"-separated part of the path.
                        Dim node As TreeNode = folders.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(child) child.Text = "My Computer")
                        node.Expand()
                        node = node.Nodes(0)
                        For Each part As String In answer.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                            node.Expand()
                            node = node.Nodes.Cast(Of TreeNode)().First(Function(child) child.Text = part)
                        Next
                        folders.SelectedNode = node
                        answer = "OK"
                    End If
                    dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = answer).PerformClick()
                End Sub
            timer.Start()
            ' Single fails unless exactly one button carries the caption.
            Controls(Form).OfType(Of Button)().Single(Function(button) button.Text = caption).PerformClick()
        End Using
        ' Every given answer must have been used, or the test fails.
        Assert.Empty(pending)
        Return texts
    End Function

    ''' <summary>
    ''' The rows of the import grid as Archivo, FolioInterno, UUID and Mensaje.
    ''' </summary>
    Protected Function GridRows() As String()
        Dim grid As DevExpress.XtraGrid.GridControl = Controls(Form).OfType(Of DevExpress.XtraGrid.GridControl)().Single()
        ' Each grid row is joined with "|", for example "calmera|F-U-1|U-1|Importado OK".
        Return CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(row) $"{row("Archivo")}|{row("FolioInterno")}|{row("UUID")}|{row("Mensaje")}").ToArray()
    End Function
End Class
