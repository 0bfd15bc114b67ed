Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports Npgsql

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

    ''' <summary>
    ''' A stored report: its Id, the name it is shown under and the query that gives its rows.
    ''' </summary>
    Public Class CLS_ReportInfo
        Public Property Id As Integer
        Public Property Name As String
        Public Property Query As String
    End Class

End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

    Public Class CLS_ReportBAL

        ''' <summary>
        ''' The report stored under key; Nothing when there is none.
        ''' </summary>
        Public Function GetReport(key As String) As CLS_ReportInfo
            Return Find("report_key = @value", key)
        End Function

        ''' <summary>
        ''' The report with this Id; Nothing when there is none.
        ''' </summary>
        Public Function GetReport(id As Integer) As CLS_ReportInfo
            Return Find("id = @value", id)
        End Function

        Private Function Find(condition As String, value As Object) As CLS_ReportInfo
            Dim table As DataTable = GetTable("SELECT id, name, query FROM reports WHERE " & condition, New NpgsqlParameter("value", value))
            If table.Rows.Count = 0 Then Return Nothing
            Dim row As DataRow = table.Rows(0)
            Return New CLS_ReportInfo With {.Id = CInt(row("id")), .Name = row("name").ToString(), .Query = row("query").ToString()}
        End Function
    End Class

End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBook

    Public Class CLS_Report

        ''' <summary>
        ''' Runs the query of the report with this Id and lists its rows in a window titled with the
        ''' report's name. The report takes no parameters and has one way to be shown, so parameters
        ''' and mode are accepted as the callers pass them.
        ''' </summary>
        Public Sub PerformReport(reportId As Integer, parameters As Object, mode As Integer)
            Dim report As CLS_ReportInfo = New CLS_ReportBAL().GetReport(reportId)
            Dim window As New Form With {.Text = report.Name, .Size = New Size(800, 450)}
            window.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = GetTable(report.Query)})
            window.Show()
        End Sub
    End Class

End Namespace
