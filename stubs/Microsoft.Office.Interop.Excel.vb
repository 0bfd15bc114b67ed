' Stand-in for Microsoft.Office.Interop.Excel, Excel's COM automation: there is no Excel nor COM
' here, so these plain classes of the same names read the .xlsx file through ClosedXML.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(Filename As String) As Workbook
            Return New Workbook(New XLWorkbook(Filename))
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly m_Book As XLWorkbook

        Friend Sub New(book As XLWorkbook)
            m_Book = book
        End Sub

        ''' <summary>
        ''' The sheet at index, counted from 1.
        ''' </summary>
        Public ReadOnly Property Worksheets(index As Integer) As Object
            Get
                Return New Worksheet(m_Book.Worksheet(index))
            End Get
        End Property

        ''' <summary>
        ''' Releases the file, so that it can be moved.
        ''' </summary>
        Public Sub Close()
            m_Book.Dispose()
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly m_Sheet As IXLWorksheet

        Friend Sub New(sheet As IXLWorksheet)
            m_Sheet = sheet
        End Sub

        Public ReadOnly Property UsedRange As Range
            Get
                Return New Range(m_Sheet.RangeUsed())
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly m_Range As IXLRange

        Friend Sub New(range As IXLRange)
            m_Range = range
        End Sub

        Public ReadOnly Property Rows As ICollection
            Get
                Return m_Range.Rows().ToList()
            End Get
        End Property

        ''' <summary>
        ''' The cell at row and column of this range, both counted from 1.
        ''' </summary>
        Public ReadOnly Property Cells(row As Integer, column As Integer) As Object
            Get
                Return New Range(m_Range.Cell(row, column).AsRange())
            End Get
        End Property

        ''' <summary>
        ''' What Excel gives for the first cell: a DateTime for a date, a Double for a number, a
        ''' String for text, and Nothing for a blank cell.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Dim cell As IXLCell = m_Range.FirstCell()
                Return If(cell.IsEmpty(), Nothing, cell.Value)
            End Get
        End Property
    End Class

End Namespace
