''' <summary>
''' Lets the user choose a folder through a file dialog and writes it, with trailing backslashes
''' trimmed, into txtCopyPc.
''' </summary>
Public Class dlgAddCopy

    Private Sub btnBrowsePc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePc.Click
        OpenFileDialog1.Filter = "All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        ' Existence checks are off so the placeholder name "SELECT FOLDER" can be confirmed in any
        ' folder, which is how a folder gets picked.
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.CheckPathExists = False
        OpenFileDialog1.FileName = "SELECT FOLDER"
        OpenFileDialog1.InitialDirectory = txtCopyPc.Text
        OpenFileDialog1.Title = "Select folder that contains tiles to be copied:"
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not OpenFileDialog1.FileName.Length = 0 Then
                ' TrimEnd removes every trailing backslash, so "C:\Tiles\" becomes "C:\Tiles" and
                ' "C:\" becomes "C:".
                txtCopyPc.Text = GetPathFromName(OpenFileDialog1.FileName).TrimEnd("\")
            End If
        End If
    End Sub
End Class
