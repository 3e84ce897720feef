' Stand-in for the commercial FlexCell grid control, which no package registry serves. It is a small
' working replacement that hosts a DataGridView and offers only the members this project uses.

''' <summary>
''' Border of the grid.
''' </summary>
Public Enum BorderStyleEnum
    None
    FixedSingle
End Enum

''' <summary>
''' Kind of editor that the cells of a column use.
''' </summary>
Public Enum CellTypeEnum
    TextBox
    CheckBox
End Enum

''' <summary>
''' A grid whose row 0 is the header row and column 0 the fixed column. Rows and Cols count both, so
''' data cell (r, c) is DataGridView cell (r - 1, c - 1).
''' </summary>
Public Class Grid
    Inherits Control

    ''' <summary>
    ''' The hosted view, which skips painting while AutoRedraw is off.
    ''' </summary>
    Friend Class GridView
        Inherits DataGridView

        Public Holding As Boolean

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not Holding Then MyBase.OnPaint(e)
        End Sub
    End Class

    Friend WithEvents View As New GridView
    Private _borderStyle As BorderStyleEnum = BorderStyleEnum.FixedSingle
    Private _displayRowNumber As Boolean
    Private _extendLastCol As Boolean
    Private _dataSource As DataTable

    Public Sub New()
        View.Dock = DockStyle.Fill
        View.AllowUserToAddRows = False
        View.AllowUserToDeleteRows = False
        View.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Controls.Add(View)
    End Sub

    Public Property BorderStyle As BorderStyleEnum
        Get
            Return _borderStyle
        End Get
        Set(value As BorderStyleEnum)
            _borderStyle = value
            View.BorderStyle = If(value = BorderStyleEnum.None, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
        End Set
    End Property

    ''' <summary>
    ''' Drawn in ticked check-box cells instead of the standard box; Nothing keeps the box.
    ''' </summary>
    Public Property CheckedImage As Image

    ''' <summary>
    ''' Drawn in unticked check-box cells instead of the standard box; Nothing keeps the box.
    ''' </summary>
    Public Property UncheckedImage As Image

    Public Shadows Property DefaultFont As Font
        Get
            Return View.DefaultCellStyle.Font
        End Get
        Set(value As Font)
            View.DefaultCellStyle.Font = value
        End Set
    End Property

    Public Property GridColor As Color
        Get
            Return View.GridColor
        End Get
        Set(value As Color)
            View.GridColor = value
        End Set
    End Property

    ''' <summary>
    ''' Row count, header row included.
    ''' </summary>
    Public Property Rows As Integer
        Get
            Return View.RowCount + 1
        End Get
        Set(value As Integer)
            View.RowCount = value - 1
            NumberRows()
        End Set
    End Property

    ''' <summary>
    ''' Column count, fixed column included.
    ''' </summary>
    Public Property Cols As Integer
        Get
            Return View.ColumnCount + 1
        End Get
        Set(value As Integer)
            View.ColumnCount = value - 1
            FitLastColumn()
        End Set
    End Property

    ''' <summary>
    ''' Shows the table's column names in row 0 and its rows from row 1 on. Nothing empties the grid.
    ''' </summary>
    Public Property DataSource As DataTable
        Get
            Return _dataSource
        End Get
        Set(value As DataTable)
            _dataSource = value
            View.Rows.Clear()
            View.Columns.Clear()
            If value IsNot Nothing Then
                For Each col As DataColumn In value.Columns
                    View.Columns.Add(col.ColumnName, col.ColumnName)
                Next
                For Each row As DataRow In value.Rows
                    View.Rows.Add(row.ItemArray)
                Next
            End If
            NumberRows()
            FitLastColumn()
        End Set
    End Property

    ''' <summary>
    ''' Shows 1, 2, 3… in column 0.
    ''' </summary>
    Public Property DisplayRowNumber As Boolean
        Get
            Return _displayRowNumber
        End Get
        Set(value As Boolean)
            _displayRowNumber = value
            NumberRows()
        End Set
    End Property

    ''' <summary>
    ''' The last visible column fills the rest of the width.
    ''' </summary>
    Public Property ExtendLastCol As Boolean
        Get
            Return _extendLastCol
        End Get
        Set(value As Boolean)
            _extendLastCol = value
            FitLastColumn()
        End Set
    End Property

    ''' <summary>
    ''' False holds all drawing until it is True again.
    ''' </summary>
    Public Property AutoRedraw As Boolean
        Get
            Return Not View.Holding
        End Get
        Set(value As Boolean)
            View.Holding = Not value
            If value Then View.Invalidate()
        End Set
    End Property

    Public Function Cell(row As Integer, col As Integer) As Cell
        Return New Cell(Me, row, col)
    End Function

    Public Function Column(col As Integer) As Column
        Return New Column(Me, col)
    End Function

    Private Sub NumberRows()
        For Each row As DataGridViewRow In View.Rows
            row.HeaderCell.Value = If(_displayRowNumber, CStr(row.Index + 1), Nothing)
        Next
    End Sub

    Friend Sub FitLastColumn()
        Dim last = View.Columns.Cast(Of DataGridViewColumn).LastOrDefault(Function(col) col.Visible)
        For Each col As DataGridViewColumn In View.Columns
            col.AutoSizeMode = If(_extendLastCol AndAlso col Is last, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
        Next
    End Sub

    ''' <summary>
    ''' A ticked or unticked box is kept as soon as the user clicks it.
    ''' </summary>
    Private Sub View_CellTicked(sender As Object, e As EventArgs) Handles View.CurrentCellDirtyStateChanged, View.CellContentClick
        If TypeOf View.CurrentCell Is DataGridViewCheckBoxCell Then View.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub View_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles View.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not TypeOf View.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Return
        Dim img = If(Cell(e.RowIndex + 1, e.ColumnIndex + 1).BooleanValue, CheckedImage, UncheckedImage)
        If img Is Nothing Then Return
        e.PaintBackground(e.CellBounds, True)
        e.Graphics.DrawImage(img, e.CellBounds.X + (e.CellBounds.Width - img.Width) \ 2, e.CellBounds.Y + (e.CellBounds.Height - img.Height) \ 2)
        e.Handled = True
    End Sub
End Class

''' <summary>
''' One cell of a Grid: row 0 is the header, column 0 the fixed column.
''' </summary>
Public Class Cell
    Private ReadOnly _grid As Grid
    Private ReadOnly _row As Integer
    Private ReadOnly _col As Integer

    Friend Sub New(grid As Grid, row As Integer, col As Integer)
        _grid = grid
        _row = row
        _col = col
    End Sub

    ''' <summary>
    ''' The cell's text. On a check-box column "1" is ticked and "0" unticked.
    ''' </summary>
    Public Property Text As String
        Get
            If _row = 0 Then Return _grid.View.Columns(_col - 1).HeaderText
            If _col = 0 Then Return Convert.ToString(_grid.View.Rows(_row - 1).HeaderCell.Value)
            If TypeOf DataCell Is DataGridViewCheckBoxCell Then Return If(BooleanValue, "1", "0")
            Return Convert.ToString(DataCell.Value)
        End Get
        Set(value As String)
            If _row = 0 Then
                _grid.View.Columns(_col - 1).HeaderText = value
            ElseIf _col = 0 Then
                _grid.View.Rows(_row - 1).HeaderCell.Value = value
            ElseIf TypeOf DataCell Is DataGridViewCheckBoxCell Then
                DataCell.Value = (value = "1")
            Else
                DataCell.Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' True where a check-box cell is ticked.
    ''' </summary>
    Public ReadOnly Property BooleanValue As Boolean
        Get
            Dim value = DataCell.Value
            Return value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
        End Get
    End Property

    Private ReadOnly Property DataCell As DataGridViewCell
        Get
            Return _grid.View(_col - 1, _row - 1)
        End Get
    End Property
End Class

''' <summary>
''' One data column of a Grid, counted from 1.
''' </summary>
Public Class Column
    Private ReadOnly _grid As Grid
    Private ReadOnly _col As Integer

    Friend Sub New(grid As Grid, col As Integer)
        _grid = grid
        _col = col
    End Sub

    ''' <summary>
    ''' Setting it replaces the column's cells, keeping its header and visibility.
    ''' </summary>
    Public Property CellType As CellTypeEnum
        Get
            Return If(TypeOf _grid.View.Columns(_col - 1) Is DataGridViewCheckBoxColumn, CellTypeEnum.CheckBox, CellTypeEnum.TextBox)
        End Get
        Set(value As CellTypeEnum)
            Dim old = _grid.View.Columns(_col - 1)
            Dim col As DataGridViewColumn = If(value = CellTypeEnum.CheckBox, New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
            col.Name = old.Name
            col.HeaderText = old.HeaderText
            col.Visible = old.Visible
            _grid.View.Columns.RemoveAt(_col - 1)
            _grid.View.Columns.Insert(_col - 1, col)
            _grid.FitLastColumn()
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return _grid.View.Columns(_col - 1).Visible
        End Get
        Set(value As Boolean)
            _grid.View.Columns(_col - 1).Visible = value
            _grid.FitLastColumn()
        End Set
    End Property
End Class
