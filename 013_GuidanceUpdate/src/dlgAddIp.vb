Public Class dlgAddIp

    Private Sub txtIPAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIPAddress.KeyPress

        ' AppendText adds the period at the end, not at the caret. Unlisted keys, such as digits,
        ' pass through.
        If e.KeyChar = " " Then
            'Replace spaces with period
            txtIPAddress.AppendText(".")
            e.Handled = True
        ElseIf InStr("()!@#$%^&*:;'|\=+-~`,<>*-+{}[]/?abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ", e.KeyChar.ToString) > 0 Then
            'Cancel any alphabet characters and other symbols
            e.Handled = True
        End If
    End Sub
End Class
