Imports System.IO
Imports GDSCommon
Public Class WizSelect
    Inherits System.Windows.Forms.UserControl


#Region "Member Variables"
    Public Event GPLLaunchWizard(ByVal wizard As wizTypes)
    Private mRetrieveOk As Boolean = False
#End Region

    ''' <summary>
    ''' List items map to these names through their Tag strings, not their position, so renaming a
    ''' member means updating the matching Tag too.
    ''' </summary>
    Public Enum wizTypes
        wzNewConfig
        wzCurrentLoop
        wzPositionLoop
        wzJointCartesian
        wzJointLimits
        wzHallEffect
        wzQuickRobot
        wzQuickHomeLimit
        wzQuickMap
    End Enum


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitControl()
    End Sub

#Region " Initialization "

    Private Sub InitControl()
        ' Modified to change the intro text shown in the welcome screen when running in OEM mode
        ' Keep flag variable set to false unless the OEM-specific intro text has been found
        Dim OemIntroTextFound As Boolean = False

        ' This only applies if running in OEM mode
        If GDSIsOEM() Then
            ' Change icon on welcome screen
            Try
                Dim iconImage As Image = Image.FromFile(GDSSharedPath() & "Oem\oem_controller.ico")
                ' This replaces only image 0, the "Robot, Axes and Nodes" icon.
                lvSelect.LargeImageList.Images(0) = iconImage
            Catch ex As Exception
                ' If the search failed, can't do anything about it
            End Try

            If File.Exists(GDSSharedPath() & "Oem\oem_AdvancedWelcome.rtf") Then
                ' If the OEM text exists, use it to replace the default intro shown in the rich edit control
                ' on the welcome screen
                RetrieveFile(GDSSharedPath() & "Oem\oem_AdvancedWelcome.rtf")
                ' Successfully reading the OEM-specific file means no need to do other processing, so set flag to true
                OemIntroTextFound = mRetrieveOk
            End If
        End If

        If Not OemIntroTextFound Then
            ' If the OEM text wasn't found for any reason, just use the default
            ' Set information window for what wizard to do
            RetrieveFile(AppDir & "\defaults\PCUWelcome.rtf")
        End If
    End Sub

    Private Sub RetrieveFile(ByVal FileName As String)
        Dim FileStr As StreamReader = Nothing
        Dim rtfText As String = ""
        Dim appPath As String

        mRetrieveOk = False
        Try
            rtWizardInfo.Clear()

            FileStr = File.OpenText(FileName)
            rtfText = FileStr.ReadToEnd()
            ' Text that is not valid RTF throws here, so the file's contents never reach the box
            ' as plain text.
            rtWizardInfo.Rtf = rtfText
            rtWizardInfo.SelectionStart = 1
            rtWizardInfo.SelectionLength = 0

            mRetrieveOk = True

        Catch excp As Exception
            ' This runs from the constructor, before the control is on a form, so ParentForm is
            ' Nothing and the box has no owner.
            MessageBox.Show(Me.ParentForm, excp.Message & vbCrLf & "File: " & Path.GetFileName(FileName), "File Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If FileStr IsNot Nothing Then
                FileStr.Close()
            End If
        End Try
        appPath = AppDir
    End Sub

#End Region

#Region "List View Selection"

    Private Sub lvSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelect.Click
        If lvSelect.SelectedItems.Count <> 0 Then
            Try
                ' Each item's Tag must match a wizTypes member name exactly, since Enum.Parse is
                ' case-sensitive here. A missing or mismatched Tag, or an exception thrown by a
                ' GPLLaunchWizard handler, lands in the Catch below.
                RaiseEvent GPLLaunchWizard(CType(System.Enum.Parse(GetType(wizTypes), lvSelect.SelectedItems(0).Tag.ToString), wizTypes))
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Wizard Select Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' With HoverSelection on, hovering selects the item, so the tooltip names the wizard a click
    ''' would launch.
    ''' </summary>
    Private Sub lvSelect_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelect.MouseHover
        lvSelect.Focus()
        If lvSelect.SelectedItems.Count <> 0 Then
            Dim item As ListViewItem = lvSelect.SelectedItems(0)
            If item IsNot Nothing Then
                ToolTip1.SetToolTip(lvSelect, "Click to launch: " & item.Text & " Wizard.")
            End If
        End If
    End Sub

    Private Sub lvSelect_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelect.MouseLeave
    End Sub

#End Region

End Class
