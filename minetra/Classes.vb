Imports ClosedXML.Excel
Imports DevExpress.XtraGrid

Namespace LORVAVEX.MINETRA.WinForms.Common.Classes

    Public Class CLS_FileAccess

        ''' <summary>
        ''' The path of the file that the user picks; "" when the dialog is cancelled.
        ''' </summary>
        Public Shared Function PerformOpenFileDialog(title As String, filter As String, defaultExtension As String) As String
            Using dialog As New OpenFileDialog With {.Title = title, .Filter = filter, .DefaultExt = defaultExtension}
                Return If(dialog.ShowDialog() = DialogResult.OK, dialog.FileName, "")
            End Using
        End Function
    End Class

    Public Class CLS_Directory

        ''' <summary>
        ''' The folder that the user picks; "" when the dialog is cancelled.
        ''' </summary>
        Public Shared Function SelectPath() As String
            Using dialog As New FolderBrowserDialog
                Return If(dialog.ShowDialog() = DialogResult.OK, dialog.SelectedPath, "")
            End Using
        End Function
    End Class

    Public Class CLS_Excel

        ''' <summary>
        ''' Writes the grid's visible columns, headed by their captions, and its rows to a new .xlsx
        ''' file, and opens that file with the desktop's program for it.
        ''' </summary>
        Public Shared Sub ExportAndOpenExcelFile(grid As GridControl)
            Dim view As Views.Grid.GridView = grid.MainView
            Dim columns As List(Of Columns.GridColumn) = view.VisibleColumns
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), $"{grid.Name}_{Date.Now:yyyyMMdd_HHmmss}.xlsx")
            Using book As New XLWorkbook
                Dim sheet As IXLWorksheet = book.Worksheets.Add(view.ViewCaption)
                For column As Integer = 0 To columns.Count - 1
                    sheet.Cell(1, column + 1).SetValue(columns(column).Caption)
                    For row As Integer = 0 To view.RowCount - 1
                        sheet.Cell(row + 2, column + 1).SetValue(view.GetRowCellDisplayText(row, columns(column)))
                    Next
                Next
                book.SaveAs(path)
            End Using
            ' Mono hands a document to the desktop's program only through xdg-open.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", $"""{path}""")
            Else
                Process.Start(path)
            End If
        End Sub
    End Class

End Namespace
