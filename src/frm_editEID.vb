''' <summary>
''' Dialog for entering an EID. OK accepts the text only if it is numeric and between 1 and 65535,
''' otherwise it beeps and stays open. Cancel closes the dialog and returns Cancel.
''' </summary>
Public Class frm_editEID


    Private Sub tmCancel_Click(sender As Object, e As EventArgs) Handles fe_bu_cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub fe_bu_OK_Click(sender As Object, e As EventArgs) Handles fe_bu_OK.Click
        If IsNumeric(fe_tb_eid.Text) AndAlso CInt(fe_tb_eid.Text) >= 1 AndAlso CInt(fe_tb_eid.Text) <= 65535 Then
            Me.DialogResult = DialogResult.OK
        Else
            Beep()
        End If
    End Sub

End Class
