''' <summary>
''' Shows a six-row list of input mode names and returns the picked name through the owner form's
''' Tag. Load first sets that Tag to an empty string, so closing without a pick leaves it empty. The
''' owner must be set before showing, because Load and the double-click handler both write to
''' Owner.Tag.
''' </summary>
Public Class Form2

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With DataGridView1
            .RowCount = 6

            .Rows(0).Cells(0).Value = "Disable"
            .Rows(1).Cells(0).Value = "Hiragana"
            .Rows(2).Cells(0).Value = "Katakana"
            .Rows(3).Cells(0).Value = "KatakanaHalf"
            .Rows(4).Cells(0).Value = "AlphaFull"
            .Rows(5).Cells(0).Value = "Alpha"

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LemonChiffon
        End With
        Me.Owner.Tag = ""
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Header cells report RowIndex -1, so double-clicking a header neither picks a value nor
        ' closes the form.
        If e.RowIndex >= 0 Then
            ' The text comes from column 0 of CurrentRow, not from e.RowIndex.
            Me.Owner.Tag = DataGridView1.CurrentRow.Cells(0).Value.ToString
            Me.Close()
        End If
    End Sub

End Class
