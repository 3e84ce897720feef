''' <summary>
''' Modal dialog showing each CheckRows entry as a checkbox row; on OK it writes every row's ticked
''' state back into that dictionary as "1" or "0" under its key. CheckRows must be assigned before
''' the form loads, because the grid is sized and filled from it.
''' </summary>
Public Class FrmCheckLog

    Private Sub FrmCheckLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "选择显示列"
        InitGrid()
    End Sub

    Public CheckRows As Dictionary(Of String, String)

    Private Sub InitGrid()
        With Grid1
            .AutoRedraw = False
            .DisplayRowNumber = True
            .Cols = 3
            ' Row 0 is the header, so three entries give four rows.
            .Rows = CheckRows.Count + 1
            .ExtendLastCol = True '布满整个Grid 
            .Column(1).CellType = FlexCell.CellTypeEnum.CheckBox

            For i = 0 To CheckRows.Count - 1
                .Cell(i + 1, 1).Text = CheckRows.Values(i)
                .Cell(i + 1, 2).Text = CheckRows.Keys(i)
            Next
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        For i As Integer = 1 To Grid1.Rows - 1
            If (Grid1.Cell(i, 1).BooleanValue) Then
                ' The key read from column 2 locates the entry to update.
                Me.CheckRows(Grid1.Cell(i, 2).Text) = "1"
            Else
                Me.CheckRows(Grid1.Cell(i, 2).Text) = "0"
            End If
        Next

    End Sub

    Private Sub BtnCencel_Click(sender As Object, e As EventArgs) Handles BtnCencel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
