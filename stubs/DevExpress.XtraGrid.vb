' Stand-in for DevExpress.XtraGrid, the DevExpress WinForms grid, which no registry here serves: a
' small working replacement on System.Windows.Forms with the members that this program calls.

Namespace DevExpress.XtraGrid

    ''' <summary>
    ''' Shows the rows of DataSource, read-only, under the visible columns of MainView and its caption.
    ''' </summary>
    Public Class GridControl
        Inherits XtraEditors.PanelControl

        Private Const RowsPerPage As Integer = 50
        Friend ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AutoGenerateColumns = False, .AllowUserToAddRows = False}

        Public Property MainView As Views.Grid.GridView
        Public Property MenuManager As Object
        Public ReadOnly Property ViewCollection As New List(Of Views.Base.BaseView)

        Public Property DataSource As Object
            Get
                Return Grid.DataSource
            End Get
            Set(value As Object)
                Grid.DataSource = value
            End Set
        End Property

        ''' <summary>
        ''' Columns and captions are read from MainView once, at creation; later changes to the view
        ''' do not reach this stub's grid, unlike DevExpress.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            For Each column As Columns.GridColumn In MainView.VisibleColumns
                Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = column.FieldName, .DataPropertyName = column.FieldName, .HeaderText = column.Caption,
                                                                     .DefaultCellStyle = New DataGridViewCellStyle With {.ForeColor = column.AppearanceCell.ForeColor}})
            Next
            Controls.Add(Grid)
            Controls.Add(New Label With {.Dock = DockStyle.Top, .Text = MainView.ViewCaption, .Visible = MainView.OptionsView.ShowViewCaption})
            MyBase.OnCreateControl()
        End Sub

        ''' <summary>
        ''' Lays the view's caption, the captions of its visible columns and every row out on pages, and
        ''' shows them in a preview window. The pages are drawn here, so no printer is needed.
        ''' </summary>
        Public Sub ShowPrintPreview()
            Dim columns As List(Of Columns.GridColumn) = MainView.VisibleColumns
            Dim table As New List(Of String()) From {columns.Select(Function(column) column.Caption).ToArray()}
            For row As Integer = 0 To MainView.RowCount - 1
                Dim rowHandle As Integer = row
                table.Add(columns.Select(Function(column) MainView.GetRowCellDisplayText(rowHandle, column)).ToArray())
            Next
            Dim widths() As Integer = columns.Select(Function(column, index) table.Max(Function(cells) cells(index).Length)).ToArray()
            Dim lines As List(Of String) = table.Select(Function(cells) String.Join("  ", cells.Select(Function(text, index) text.PadRight(widths(index))))).ToList()

            Dim pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
            For first As Integer = 1 To Math.Max(lines.Count - 1, 1) Step RowsPerPage
                Dim page As IEnumerable(Of String) = {MainView.ViewCaption, "", lines(0)}.Concat(lines.Skip(first).Take(RowsPerPage))
                pages.Controls.Add(New Label With {.Text = String.Join(vbCrLf, page), .Font = New Font(FontFamily.GenericMonospace, 8), .BackColor = Color.White,
                                                   .Size = New Size(595, 842), .Padding = New Padding(40), .Margin = New Padding(10)})
            Next
            Dim preview As New Form With {.Text = "Print Preview", .Size = New Size(660, 700)}
            preview.Controls.Add(pages)
            preview.Show()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public Class BaseView
        Implements ISupportInitialize

        Public Property GridControl As GridControl
        Public Property Name As String

        Private Sub Initialize() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridView
        Inherits Base.BaseView

        Public Property ViewCaption As String
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property Columns As New List(Of Columns.GridColumn)

        ''' <summary>
        ''' The visible columns in the order of their VisibleIndex.
        ''' </summary>
        Public ReadOnly Property VisibleColumns As List(Of Columns.GridColumn)
            Get
                Return Columns.Where(Function(column) column.Visible).OrderBy(Function(column) column.VisibleIndex).ToList()
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                ' Row handles here are plain DataGridView row indexes; this stub has no group rows
                ' and so no negative handles, unlike DevExpress.
                Return GridControl.Grid.Rows.Count
            End Get
        End Property

        Public Function GetRowCellDisplayText(rowHandle As Integer, column As Columns.GridColumn) As String
            Return GridControl.Grid.Rows(rowHandle).Cells(column.FieldName).FormattedValue.ToString()
        End Function

        Public Property FocusedRowHandle As Integer
            Get
                ' With no current row this stub gives -1, where DevExpress gives
                ' GridControl.InvalidRowHandle.
                Return If(GridControl.Grid.CurrentRow Is Nothing, -1, GridControl.Grid.CurrentRow.Index)
            End Get
            Set(value As Integer)
                GridControl.Grid.CurrentCell = GridControl.Grid.Rows(value).Cells(0)
            End Set
        End Property
    End Class

    Public Class GridOptionsView
        Public Property ShowViewCaption As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class GridColumn
        Public Property Name As String
        Public Property Caption As String
        Public Property FieldName As String
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property AppearanceCell As New Utils.AppearanceObject
    End Class

    Public Class OptionsColumn
        ''' <summary>
        ''' AllowEdit and ReadOnly are ignored in this stub: the whole grid is always read-only,
        ''' unlike DevExpress.
        ''' </summary>
        Public Property AllowEdit As Boolean
        Public Property [ReadOnly] As Boolean
    End Class

End Namespace
