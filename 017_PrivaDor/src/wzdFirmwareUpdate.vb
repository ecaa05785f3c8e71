Imports ActiproSoftware.Wizard

''' <summary>
''' The firmware update wizard of File > Update GPL or FPGA: choose a GPL or FPGA image, copy it to
''' the controller's /ROMDISK/bin/ through GplCopyFileToBin, start the update through data IDs 907
''' (image path) and 906 (1 FPGA, 2 GPL), wait until 906 and the flash write (910) read 0, then
''' disconnect, as the controller restarts with the new firmware.
''' </summary>
Public Class wzdFirmwareUpdate
    Inherits Form

    ''' <summary>
    ''' The host's handler does the copy. RaiseEvent returns only after handlers finish, so the data
    ''' ID writes follow the copy.
    ''' </summary>
    Public Event GplCopyFileToBin(ByVal SrcFile As String, ByVal DestFile As String)
    ''' <summary>
    ''' Raised after both a completed and a failed update.
    ''' </summary>
    Public Event GplDisconnect()

    Friend WithEvents Wizard1 As New Wizard
    Private ReadOnly WelcomePage As New WizardWelcomePage With {.HelpButtonVisible = False}
    Private ReadOnly ImagePage As New WizardPage With {.HelpButtonVisible = False, .PageCaption = "Firmware Image", .PageDescription = "Choose the GPL or FPGA image to install."}
    Private ReadOnly UpdatePage As New WizardPage With {.HelpButtonVisible = False, .PageCaption = "Update", .PageDescription = "Copy the image to the controller and update its firmware."}
    ''' <summary>
    ''' Checked by default. This choice sets the browse filter, the status text and the value
    ''' written to data ID 906.
    ''' </summary>
    Friend ReadOnly rbGpl As New RadioButton With {.Text = "GPL (controller software)", .Checked = True, .Bounds = New Rectangle(16, 8, 300, 22)}
    Friend ReadOnly rbFpga As New RadioButton With {.Text = "FPGA", .Bounds = New Rectangle(16, 32, 300, 22)}
    Friend ReadOnly txtImage As New TextBox With {.Bounds = New Rectangle(16, 70, 480, 20)}
    Private WithEvents btnBrowse As New Button With {.Text = "Browse ...", .Bounds = New Rectangle(504, 68, 80, 24)}
    Friend WithEvents btnUpdate As New Button With {.Text = "Update", .Bounds = New Rectangle(16, 40, 100, 26)}
    Friend ReadOnly lblStatus As New Label With {.Bounds = New Rectangle(16, 8, 560, 28)}
    Private ReadOnly pbUpdate As New ProgressBar With {.Bounds = New Rectangle(130, 42, 446, 22)}

    ''' <summary>
    ''' Pages are added in the order Welcome, Image, Update, which is the order the wizard steps
    ''' through them.
    ''' </summary>
    Public Sub New()
        Text = "Update GPL or FPGA"
        ClientSize = New Size(640, 400)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        WelcomePage.Controls.Add(New Label With {.Bounds = New Rectangle(180, 24, 420, 200), .Text =
            "Update GPL or FPGA" & vbCrLf & vbCrLf &
            "This wizard copies a GPL or FPGA firmware image to the controller and installs it." & vbCrLf & vbCrLf &
            "Do not turn the controller off during the update. The connection is closed when the update is done; connect again once the controller has restarted."})
        ImagePage.Controls.AddRange(New Control() {rbGpl, rbFpga, New Label With {.Text = "Image file:", .Bounds = New Rectangle(16, 54, 200, 16)}, txtImage, btnBrowse})
        UpdatePage.Controls.AddRange(New Control() {lblStatus, btnUpdate, pbUpdate})
        Wizard1.Dock = DockStyle.Fill
        Wizard1.Pages.AddRange(New WizardPage() {WelcomePage, ImagePage, UpdatePage})
        Controls.Add(Wizard1)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog
            dlg.Title = If(rbGpl.Checked, "Select GPL binary file to install", "Select FPGA binary file to install")
            ' GPL images may be .bin or .gz, FPGA images only .bin, and both filters add All
            ' files.
            dlg.Filter = If(rbGpl.Checked, "GPL binary files (*.bin;*.gz)|*.bin;*.gz|All files (*.*)|*.*", "FPGA binary files (*.bin)|*.bin|All files (*.*)|*.*")
            ' Cancelling the dialog leaves any previously chosen path in place.
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtImage.Text = dlg.FileName
        End Using
    End Sub

    ''' <summary>
    ''' Uses the trimmed path. An empty path or a missing file warns and returns False.
    ''' GplUpdateFirmware repeats this check because it is public and can run without passing the
    ''' image page.
    ''' </summary>
    Private Function ImageChosen() As Boolean
        If txtImage.Text.Trim().Length = 0 OrElse Not IO.File.Exists(txtImage.Text.Trim()) Then
            MessageBox.Show("No image chosen. Choose the GPL or FPGA image file to install.", "No Image", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick
        ' Only leaving the image page is blocked. Other pages move on unchecked.
        If Wizard1.SelectedPage Is ImagePage AndAlso Not ImageChosen() Then e.Cancel = True
    End Sub

    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.SelectionChanged
        If Wizard1.SelectedPage Is UpdatePage Then
            ' For C:\fw\gpl.gz with GPL checked this reads "Install gpl.gz as the GPL firmware."
            lblStatus.Text = "Install " & IO.Path.GetFileName(txtImage.Text.Trim()) & " as the " & If(rbGpl.Checked, "GPL", "FPGA") & " firmware."
        End If
    End Sub

    ''' <summary>Copies the chosen image and runs the update; True once the controller reports it done.</summary>
    Public Function GplUpdateFirmware() As Boolean
        If Not ImageChosen() Then Return False
        If Not GPLCOMM.IsActive Then
            MessageBox.Show("No connection to controller.", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' Only the file name is kept, so C:\fw\gpl.gz goes to /ROMDISK/bin/gpl.gz on the
        ' controller.
        Dim binName As String = IO.Path.GetFileName(txtImage.Text.Trim())
        Try
            lblStatus.Text = "Copying " & binName & " to the controller ..."
            ' Lets the status label repaint before the copy blocks the UI.
            Application.DoEvents()
            RaiseEvent GplCopyFileToBin(txtImage.Text.Trim(), "/ROMDISK/bin/" & binName)
            lblStatus.Text = "Updating " & If(rbGpl.Checked, "GPL", "FPGA") & ": " & binName & ". Please stand by ..."
            ' The image path is written inside literal double quotes, and before 906, so it is in
            ' place when the update value arrives.
            WriteDataID(907, 0, 0, 0, """/ROMDISK/bin/" & binName & """")
            ' Value 2 selects GPL and 1 selects FPGA.
            WriteDataID(906, 0, 0, 0, If(rbGpl.Checked, "2", "1"))
            ' Waits for 906 to read "0" first, then for the flash write flag 910. The comparison
            ' is on the returned string.
            For Each id As Integer In New Integer() {906, 910}
                Dim stt As Integer
                While ReadDataId(id, 0, 0, 0, stt) <> "0"
                    ' A negative status from the read aborts through the Catch below instead of
                    ' polling forever.
                    If stt < 0 Then Throw New Exception("Data ID " & id & " could not be read.")
                    ' Each one-second poll adds 10, capped at 90: after nine polls the bar stays
                    ' at 90 until 100 is set on completion.
                    pbUpdate.Value = Math.Min(90, pbUpdate.Value + 10)
                    Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                End While
            Next
            pbUpdate.Value = 100
            lblStatus.Text = "Update complete. The controller restarts; connect again once it is up."
            RaiseEvent GplDisconnect()
            Return True
        Catch ex As Exception
            lblStatus.Text = "Firmware update failed: " & ex.Message
            MessageBox.Show(ex.Message, "Firmware Update Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RaiseEvent GplDisconnect()
            Return False
        End Try
    End Function

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        If MessageBox.Show("Install the new firmware now?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        btnUpdate.Enabled = False
        ' The button stays disabled after a successful update, so the update cannot be started
        ' twice. A failure enables it again.
        If Not GplUpdateFirmware() Then btnUpdate.Enabled = True
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.FinishButtonClick
        Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.CancelButtonClick
        Close()
    End Sub
End Class
