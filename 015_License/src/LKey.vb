' Manages a product license kept in the registry: it reads the computer ID, validates a license
' key, runs a 30-day evaluation countdown, and handles giving up a license. Every registry value
' name comes from one of three four-entry name tables indexed by app_code, so all methods of one
' instance share the same values. The license and uninstall values sit under one subkey, and the
' first-run date sits under another. GDS_AuthenticateKey stores a key only after OptInfo accepts
' it. GDS_RemainingTime reads that stored key back to choose between the licensed, evaluation and
' expired states, and GDS_UninstallKey blanks it.
Imports GDSCommon
Imports System.Windows.Forms

Public Class LKey
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Registry value names for the stored license key, one per app_code; app_code must be 0 to 3
    ''' or the indexing throws.
    ''' </summary>
    Dim license_key(3) As String
    ''' <summary>
    ''' Value names under the separate options subkey that hold the encoded first-run date used by
    ''' the evaluation countdown.
    ''' </summary>
    Dim time_key(3) As String
    ''' <summary>
    ''' Value names read by GDS_GetUninstallKey and blanked by GDS_ClearUninstallKey; nothing in
    ''' this class writes a non-empty value to them.
    ''' </summary>
    Dim uninstall_key(3) As String
    ''' <summary>
    ''' Index into the three name tables and the product code passed to every OptInfo call.
    ''' </summary>
    Dim app_code As Integer = 1
    ''' <summary>
    ''' Option numbers a key may unlock; GDS_AuthenticateKey accepts a key when its reported option
    ''' number plus one equals any entry.
    ''' </summary>
    Dim opt_bits(0) As Integer

    Sub New()
        ' The default {1} accepts a key whose reported option number is 0, since
        ' GDS_AuthenticateKey adds one before comparing.
        opt_bits(0) = 1

        license_key(0) = "PVOption"
        license_key(1) = "Options"
        license_key(2) = "Options2"
        license_key(3) = "Options3"

        time_key(0) = "bios2"
        time_key(1) = "bios"
        time_key(2) = "bios2x"
        time_key(3) = "bios3"

        uninstall_key(0) = "Uninstall"
        uninstall_key(1) = "Uninstall1"
        uninstall_key(2) = "Uninstall2"
        uninstall_key(3) = "Uninstall3"

    End Sub

    Sub New(ByVal app_code_arg As Integer, ByVal opt_bits_arg As Integer())
        ' Runs the parameterless constructor first so the name tables are filled before the
        ' caller's values replace the defaults.
        MyClass.New()
        app_code = app_code_arg
        ' Array assignment shares the caller's array, so later changes the caller makes to it
        ' affect authentication.
        opt_bits = opt_bits_arg
    End Sub

    ''' <summary>
    ''' The error code from OptInfo.Key is not returned; it only selects the warning text, and
    ''' whatever Key produced is returned anyway.
    ''' </summary>
    Function GDS_GetSystemID() As String
        Dim ierr As Integer = Nothing
        Try
            GDS_GetSystemID = OptInfo.Key(app_code, True, ierr)
            If ierr <> 0 Then
                Dim TempStr As String
                ' -5 means ID generation was cancelled, -4 means the network adapter changed, and
                ' any other nonzero code gets the generic message.
                Select Case ierr
                    Case -5
                        TempStr = "The computer ID generation was cancelled."
                    Case -4
                        TempStr = "The network interface hardware MAC ID on this computer has changed." & vbCrLf
                        TempStr &= "The product licensing depends on this information as well as a number" & vbCrLf
                        TempStr &= "of other attributes of your computer.  You must re-enable the network" & vbCrLf
                        TempStr &= "interface device that was selected when this software was first installed." & vbCrLf
                        TempStr &= "If you need to use the licensed software with a different network " & vbCrLf
                        TempStr &= "interface, you must uninstall the software and obtain a new license key."
                    Case Else
                        TempStr = "The computer ID cannot be determined for this system.  If you have just" & vbCrLf
                        TempStr &= "*****"
                        TempStr &= "installed the software, you should remove it and re-install after" & vbCrLf
                        TempStr &= "disabling any antivirus software that prevents scripts from running." & vbCrLf
                        TempStr &= "Be sure to grant administrator privileges to the installer." & vbCrLf
                        TempStr &= "If the software was working previously, your registry may be corrupted."
                End Select
                MessageBox.Show(TempStr, "License Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' On an exception no message box appears; the returned text is a marker rather than an
            ' ID.
            GDS_GetSystemID = "*Unexpected exception reading computer ID*"
        End Try
    End Function

    ''' <summary>
    ''' The user must first confirm dlsUninstall by retyping the key, then answer Yes to a final
    ''' box, and only then does OptInfo produce the uninstall code. Okay is False on Cancel, on No,
    ''' or on any exception.
    ''' </summary>
    Sub GDS_UninstallKey(ByVal Key As String, ByRef Okay As Boolean)
        Try

            Dim UninsKey As String = ""
            Dim T_dlsUninstall As New dlsUninstall
            T_dlsUninstall.GPLKey = Key
            If T_dlsUninstall.ShowDialog = DialogResult.Cancel Then
                Okay = False
                Exit Sub
            End If

            If MessageBox.Show("Are You Sure?", "Last Warning For Uninstall License", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                Okay = False
                Exit Sub
            End If

            ' The uninstall code is generated and read before the stored key is blanked, so a
            ' failure here leaves the license key in place.
            OptInfo.Unins(app_code)
            UninsKey = OptInfo.GetUnins(app_code)
            ' A throwaway TextBox puts the key and the uninstall code on the clipboard through its
            ' Copy method.
            Dim TBUns As New TextBox
            TBUns.Text = "Original License Code: " & Key & vbCrLf & "Uninstall Code: " & UninsKey
            TBUns.SelectAll()
            TBUns.Copy()

            ' Blanking the stored key makes GDS_RemainingTime take the evaluation path on its next
            ' call.
            PutStringInfo("MelviNex", license_key(app_code), "")

            MessageBox.Show("Uninstall Code: " & UninsKey & " stored in clipboard." & vbCrLf & vbCrLf & "Please paste into e-mail and send to activation@vendor.example", "Uninstall information stored in clipboard.", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Okay = True

        Catch ex As Exception
            Okay = False
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other accessors this has no Try, so a registry error or an out-of-range app_code
    ''' reaches the caller. It writes only when a non-empty value exists, so a missing value is
    ''' never created.
    ''' </summary>
    Sub GDS_ClearUninstallKey()
        Dim uKey As String = Nothing
        ' uKey stays Nothing when the subkey is absent, because GetStringInfo then leaves it
        ' untouched.
        GetStringInfo("MelviNex", uninstall_key(app_code), uKey)
        If Not uKey Is Nothing Then
            If Not uKey.Length = 0 Then
                PutStringInfo("MelviNex", uninstall_key(app_code), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when reading fails, but Nothing when the subkey exists without the value.
    ''' </summary>
    Function GDS_GetUninstallKey() As String
        Dim uKey As String = ""
        Try
            GetStringInfo("MelviNex", uninstall_key(app_code), uKey)
        Catch ex As Exception
            uKey = ""
        End Try
        Return uKey
    End Function

    ''' <summary>
    ''' Okay ends True only when OptInfo.GetOptBit returns 0 and the reported number plus one is in
    ''' opt_bits. For example, with opt_bits {1, 3}, a reported 2 gives 3 and passes, while a
    ''' reported 1 gives 2 and fails. An accepted key is then written if it differs from the stored
    ''' one.
    ''' </summary>
    Sub GDS_AuthenticateKey(ByVal Key As String, ByRef Okay As Boolean)

        Try
            Dim foo As Integer
            Dim ierr As Integer
            ierr = OptInfo.GetOptBit(app_code, Key, False, foo, Nothing)
            Okay = False
            If ierr = 0 Then
                foo += 1
                For i As Integer = 0 To opt_bits.Length - 1
                    If foo = opt_bits(i) Then
                        Okay = True
                        Exit For
                    End If
                Next
            End If
            ' The stored value is read even for a rejected key, but only an accepted key is ever
            ' written, so a bad key never overwrites a good one.
            Dim okey As String = Nothing
            GetStringInfo("MelviNex", license_key(app_code), okey)
            If Okay = True Then
                ' Nothing means the value is missing; writing only on a change avoids needless
                ' registry writes.
                If okey Is Nothing Then
                    PutStringInfo("MelviNex", license_key(app_code), Key)
                ElseIf okey <> Key Then
                    PutStringInfo("MelviNex", license_key(app_code), Key)
                End If
            End If
        Catch ex As Exception
            Okay = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets DaysLeft to -1 when a valid key is stored. It sets 0 when the evaluation has run out,
    ''' when the stored key fails, or on any exception, and otherwise the evaluation days left.
    ''' Returns True when the activation help topic was opened, and also on an exception.
    ''' </summary>
    Function GDS_RemainingTime(ByRef DaysLeft As Integer, ByVal Nag As Boolean) As Boolean
        Dim ClickedHelp As Boolean = False
        Try
            Dim FInstall As Boolean = False
            Dim t_time1, t_time2 As String
            Dim t_date1 As Date

            t_time1 = Nothing
            t_time2 = Nothing
            ' A non-empty stored license key skips the evaluation clock entirely and is
            ' re-validated instead.
            GetStringInfo("MelviNex", license_key(app_code), t_time2)
            If t_time2 Is Nothing OrElse t_time2.Length = 0 Then
                ' The first-run date lives under a different subkey from the license key, so
                ' blanking the license key does not restart the evaluation.
                GetStringInfo("System.Options", time_key(app_code), t_time1)
                If t_time1 Is Nothing Then
                    ' On first run the current time, as text in the current culture, is stored
                    ' with every character code raised by 2; for example '1' (49) is stored as '3'
                    ' (51).
                    Dim mystr As String = Now
                    Dim T As String = ""
                    For ii As Integer = 0 To mystr.Length - 1
                        T = T & Chr(Asc(mystr.Substring(ii, 1)) + 2)
                    Next
                    PutStringInfo("System.Options", time_key(app_code), T)
                    t_date1 = Now
                    FInstall = True
                Else
                    ' Undoes the shift of 2 and parses the result with CDate. If the text no
                    ' longer parses, for example after a culture change, the exception lands in
                    ' the Catch and DaysLeft becomes 0.
                    Dim T As String = t_time1
                    t_time1 = ""
                    For ii As Integer = 0 To T.Length - 1
                        t_time1 = t_time1 & Chr(Asc(T.Substring(ii, 1)) - 2)
                    Next
                    t_date1 = CDate(t_time1)
                End If
                ' CInt rounds the fractional day count, so 10.6 days gives 11 and DaysLeft is 30 -
                ' 11 = 19, or 109 when extend.bin exists in the current directory.
                Dim daysPast As Integer = CInt(Now.Subtract(t_date1).TotalDays)
                ' A negative count means the clock is earlier than the stored date, and the
                ' evaluation ends at once.
                If daysPast < 0 Then
                    DaysLeft = 0
                    GDSCommon.LogFile.WriteLine("License: Clock set back to " & Now)
                Else
                    DaysLeft = 30 - daysPast
                    If System.IO.File.Exists("extend.bin") Then DaysLeft += 90
                    ' Clamping keeps 0 as the single expired value that the prompts below check
                    ' for.
                    If DaysLeft < 0 Then DaysLeft = 0
                End If
                GDSCommon.LogFile.WriteLine("License: Evaluation mode, " & DaysLeft & " days remaining.")
            Else
                Dim Okay As Boolean = False
                GDS_AuthenticateKey(t_time2, Okay)
                If Okay = True Then
                    ' -1 marks a licensed install; it matches neither of the later DaysLeft
                    ' checks, so no prompt appears.
                    DaysLeft = -1
                Else
                    DaysLeft = 0
                End If
            End If
            ' The first-run prompt ignores Nag; the countdown prompts below appear only when Nag
            ' is True.
            If FInstall Then
                Dim Res As DialogResult = MessageBox.Show("This product requires that you activate it within 30 days of installation." & vbCrLf & vbCrLf & _
                                        "Would you like to activate the product now?" & vbCrLf, "Please Activate GDS", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Res = DialogResult.Yes Then
                    ClickedHelp = True
                    Call Help.ShowHelp(Me, GDSCommon.GDSCommon.GDSHelpFile(), HelpNavigator.Topic, main.docActivatingGDS)
                End If
            Else
                If DaysLeft > 0 And Nag Then
                    Dim Res As DialogResult = MessageBox.Show("You have not yet activated the Guidance Development Suite." & vbCrLf & vbCrLf & _
                                               "There are only " & DaysLeft.ToString & " days until this product will become disabled." & vbCrLf & vbCrLf & _
                                               "Would you like to activate the product now?" & vbCrLf, "Please Activate GDS", _
                                               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If Res = DialogResult.Yes Then
                        ClickedHelp = True
                        Call Help.ShowHelp(Me, GDSCommon.GDSCommon.GDSHelpFile(), HelpNavigator.Topic, main.docActivatingGDS)
                    End If
                End If
                ' This check is separate from the one above, and a zero DaysLeft opens the help
                ' topic without asking, which is why ClickedHelp is set unconditionally.
                If DaysLeft = 0 And Nag Then
                    Dim Res As DialogResult = MessageBox.Show("This product has not been activated within 30 days of installation." & vbCrLf & vbCrLf & _
                                               "You must activate the product to continue using it." & vbCrLf & _
                                               "Re-directing to activation menu." & vbCrLf, "Please Activate GDS", _
                                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClickedHelp = True
                    Call Help.ShowHelp(Me, GDSCommon.GDSCommon.GDSHelpFile(), HelpNavigator.Topic, main.docActivatingGDS)
                End If
            End If
            GDS_RemainingTime = ClickedHelp

        Catch ex As Exception
            ' Any failure counts as expired and returns True even though no help was shown.
            DaysLeft = 0
            ClickedHelp = True
            GDS_RemainingTime = ClickedHelp
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when no key has ever been stored, and "" after an uninstall or a read
    ''' failure.
    ''' </summary>
    Function GDS_GetUserKey() As String
        Dim uKey As String = Nothing
        Try
            GetStringInfo("MelviNex", license_key(app_code), uKey)
        Catch ex As Exception
            uKey = ""
        End Try
        Return uKey
    End Function

    ''' <summary>
    ''' Opens or creates the subkey under HKEY_CLASSES_ROOT and writes a string value; with no Try
    ''' here, failures go to the calling method.
    ''' </summary>
    Private Sub PutStringInfo(ByVal Key1 As String, ByVal Key2 As String, ByVal Info As String)
        Dim t As Microsoft.Win32.RegistryKey
        t = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(Key1)
        t.SetValue(Key2, Info)
        t.Close()
    End Sub

    ''' <summary>
    ''' Info is assigned only when the subkey opens and otherwise keeps the caller's value, which is
    ''' how callers detect missing data; callers ignore the return value.
    ''' </summary>
    Private Function GetStringInfo(ByVal Key1 As String, ByVal Key2 As String, ByRef Info As String) As Integer
        Dim t As Microsoft.Win32.RegistryKey
        t = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Key1, False)
        If Not t Is Nothing Then 'Let's not crash just because we can't read the registry.
            ' GetValue gives Nothing for a missing value name.
            Info = t.GetValue(Key2)
            t.Close()
            Return True
        End If
    End Function

End Class
