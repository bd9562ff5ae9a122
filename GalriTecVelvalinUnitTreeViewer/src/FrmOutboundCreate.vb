' The form edits values in the dgvInputs grid. When editing starts, any "U" is stripped from the
' cell so the bare number is edited. When editing ends, an empty or blank cell reverts to "1".
' GetUMTotal reads the first row's second cell as an integer.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports RenleTro
Imports RenleTro.Zebra
Imports Westwind.Utilities


Public Class FrmOutboundCreate

    Private _machineCenter As RenleTro.Velvalin.Core.MachineCenter
    Private _parent As FrmMain

    Public Function GetUMTotal() As Integer

        ' An empty grid or a null cell yields 0; otherwise Integer.Parse needs plain integer text.
        If dgvInputs.Rows.Count > 0 AndAlso dgvInputs.Rows(0).Cells(1).Value IsNot Nothing Then
            Return Integer.Parse(dgvInputs.Rows(0).Cells(1).Value.ToString())
        Else
            Return 0
        End If

    End Function

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click

    End Sub

    Private Sub dgvInputs_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvInputs.CellBeginEdit

        Dim cell As DataGridViewCell = dgvInputs.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If cell.Value IsNot Nothing Then
            ' Every "U" is removed, so "12U" becomes "12".
            cell.Value = cell.Value.ToString().Replace("U", "")
        End If

    End Sub

    Private Sub dgvInputs_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvInputs.CellEndEdit

        If dgvInputs Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        Dim cell As DataGridViewCell = dgvInputs.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If cell Is Nothing Then Return

        If cell.Value Is Nothing OrElse String.IsNullOrWhiteSpace(cell.Value.ToString()) Then
            cell.Value = "1"
        End If

    End Sub
End Class
