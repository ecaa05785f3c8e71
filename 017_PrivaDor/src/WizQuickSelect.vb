' Fills a rich text box with welcome text from an RTF file, and turns clicks on a list view into a
' GPLLaunchWizard event carrying a WizSelect.wizTypes value. The constructor runs InitControl
' after InitializeComponent, so the controls already exist. When GDSIsOEM is true, InitControl
' tries the OEM icon and OEM RTF under GDSSharedPath first. It reads the shared field mRetrieveOk
' to learn whether RetrieveFile loaded the file.
Imports GDSCommon.GDSCommon

Public Class WizQuickSelect
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitControl()

    End Sub

    Public Event GPLLaunchWizard(ByVal wizard As WizSelect.wizTypes)

    ''' <summary>
    ''' The result of the latest RetrieveFile call, which InitControl reads right after each call.
    ''' </summary>
    Private mRetrieveOk As Boolean = False

    Private Sub InitControl()
        Dim success As Boolean = False

        If GDSIsOEM() Then
            Try
                Dim img As Image = Image.FromFile(GDSSharedPath() & "Oem\oem_controller.ico")
                lvSelect.LargeImageList.Images(0) = img
            Catch ex As System.Exception
            End Try
            Try
                If IO.File.Exists(GDSSharedPath() & "Oem\oem_QuickWelcome.rtf") Then
                    RetrieveFile(GDSSharedPath() & "Oem\oem_QuickWelcome.rtf")
                    success = mRetrieveOk
                End If
            Catch ex As System.Exception

            End Try
        End If
        ' The default welcome text loads when not OEM, when the OEM file is absent or cannot be
        ' read, or when checking for it threw.
        If Not success Then
            RetrieveFile(AppDir & "\defaults\GCUQuickWelcome.rtf")
        End If

    End Sub
    Private Sub RetrieveFile(ByVal FileName As String)
        Dim TextStreamReader As IO.StreamReader = Nothing
        Dim sData As String = ""

        ' Reset first so that a failed load never reports an earlier success.
        mRetrieveOk = False
        Try
            rtWizardInfo.Clear()


            TextStreamReader = IO.File.OpenText(FileName)
            sData = TextStreamReader.ReadToEnd()
            ' Text that is not valid RTF makes this throw, leaving the box cleared and mRetrieveOk
            ' False.
            rtWizardInfo.Rtf = sData

            rtWizardInfo.SelectionStart = 1
            rtWizardInfo.SelectionLength = 0

            mRetrieveOk = True
        Catch ex As Exception
            ' On an OEM file failure the user sees this message, and then the default file is
            ' loaded.
            MessageBox.Show(Me.ParentForm, ex.Message & vbCrLf & _
                "File: " & System.IO.Path.GetFileName(FileName), _
                "File Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TextStreamReader IsNot Nothing Then
                TextStreamReader.Close()
            End If
        End Try

        Dim sPath As String = AppDir
    End Sub

    Private Sub lvSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelect.Click
        If (lvSelect.SelectedItems.Count = 0) Then
            Exit Sub
        End If

        Try
            Dim wizType As WizSelect.wizTypes
            ' The Tag must parse as a wizTypes member. A missing Tag or an unknown name lands in
            ' the catch, so no event is raised.
            wizType = System.Enum.Parse(GetType(WizSelect.wizTypes), lvSelect.SelectedItems.Item(0).Tag.ToString)
            RaiseEvent GPLLaunchWizard(wizType)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Wizard Select Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvSelect_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelect.MouseHover
        ' Focus is taken before the selection check, so it happens even when nothing is selected.
        lvSelect.Focus()
        If lvSelect.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim lvItem As ListViewItem = lvSelect.SelectedItems.Item(0)
        If Not lvItem Is Nothing Then
            ToolTip1.SetToolTip(lvSelect, "Click to launch: " & lvItem.Text & " Wizard.")
        End If
    End Sub
End Class
