Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.Win32
Imports System.IO
#If LZXVER = 0 Or LZXVER = 2 Then
	Imports MCLASSLib
#End If

Namespace vb
Public Class Key
    Inherits System.Windows.Forms.Form

    Public Function GDS_GetSystemID() As String
        On Error GoTo errorhandler
        '
        'Computes and returns the System ID string for the computer.

        GDS_GetSystemID = OptInfo.Key

        Exit Function

errorhandler:
        GDS_GetSystemID = ""

    End Function

    Public Sub GDS_UninstallKey(ByVal Key As String, ByRef Okay As Boolean)
        Dim uf As dlsUninstall
        Dim un As String
        Dim msg As String

        On Error GoTo errorhandler

        un = ""
        msg = ""

        'Use the uninstall form to check for valid key entry
        uf = New dlsUninstall

        'Load and show the form.
        uf.GPLKey = Key
        If uf.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            'Key entry was canceled.
            Okay = False
            Exit Sub
        End If

        'Query User to make sure they want to 
        'Uninstall the key.
        If MessageBox.Show("Are You Sure?", "Last Warning For Uninstall License", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbNo Then
            Okay = False
            Exit Sub
        End If

        'Get secure uninstall key.
        OptInfo.Unins()
        un = OptInfo.GetUnins()

        Dim t As New TextBox
        t.Text = "Original License Code:" & Key & vbCrLf & " Uninstall Code:" & un
        t.SelectAll()
        t.Copy()

        PutStringInfo("MelviNex", "Options", "")
        PutStringInfo("MelviNex", "PVOption", "")

        msg = "Uninstall Code:" & un & " stored in clipboard." & vbCrLf & vbCrLf
        msg = msg + "Please paste into e-mail and send to sales@licensing.example."

        MessageBox.Show(msg, "Uninstall information stored in clipboard.", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)

        Okay = True

        Exit Sub

errorhandler:
        Okay = False

    End Sub

    Public Sub GDS_ClearUninstallKey()
        Dim un As String
        GetStringInfo("MelviNex", "Uninstall", un)

        If Not un Is Nothing Then
            If un.Length > 0 Then
                PutStringInfo("MelviNex", "Uninstall", "")
            End If
        End If
    End Sub

    Public Sub GDS_AuthenticateKey(ByVal Key As String, ByRef Okay As Boolean, ByRef OptionNum As Integer)
        Dim temp As String
        Dim check As Integer
        Dim miss As Integer
        Dim k As String

        On Error GoTo errorhandler

        'decode the product key and get the option.
        'Option 0 is the full install.
        check = OptInfo.GetOptBit(Key, OptionNum, miss)

        If check = 0 Then 'Key is valid.
            Okay = True
            OptionNum = OptionNum + 1
        Else
            Okay = False
        End If

        GetStringInfo("MelviNex", "Options", k)

        If (Okay = True) Then 'Key is valid.
            If k Is Nothing Then 'No current key, put it in.
                PutStringInfo("MelviNex", "Options", Key)
            Else 'Current key exists, if different then overwrite.
                temp = k
                Select Case temp
                    Case Key
                    Case Else 'New Key
                        PutStringInfo("MelviNex", "Options", Key)
                End Select
            End If
        End If

        Exit Sub

errorhandler:
        Okay = False

    End Sub

    Public Function GDS_RemainingTime(ByRef DaysLeft As Integer, ByVal Nag As Boolean) As Boolean

        'generic temporary string
        Dim temp As String
        Dim t As String

        'Was the bios value created on this call?
        Dim biosOrig As Boolean
        biosOrig = False

        'Have we disabled the application as expired?
        Dim expired As Boolean
        expired = False

        'Encoded and decoded trial start date.
        Dim biostr As String
        Dim enddate As DateTime
        Dim biosval As String

        'Registry value for product key.
        Dim gdskey As String

        Dim userKey As String
        Dim option1 As Integer

        Dim ii As Integer

        Dim ketm As Boolean

        Try
            'Get the product key.
            GetStringInfo("MelviNex", "Options", gdskey)

            'No key, check for expired trial or decode expiration register.
            If gdskey Is Nothing Then
                GoTo CheckBios
            Else 'Authenticate the key.
                ketm = False
                option1 = 0
                userKey = gdskey
                If userKey.Length = 0 Then
                    GoTo CheckBios
                End If
                GDS_AuthenticateKey(userKey, ketm, option1)
            End If

            'Valid product key, no activation needed.
            If ketm And option1 = 1 Then
                DaysLeft = -1
            Else
                DaysLeft = 0
            End If

            GoTo gareturn

CheckBios:
            GetStringInfo("System.Options", "bios", biostr)

            If biostr Is Nothing Then
                'Trial version, get today's date as the birthdate.

                'Generate bios key to hide activation date.
                temp = Now
                For ii = 0 To temp.Length - 1
                    t = t & Chr(Asc(temp.Substring(ii, 1)) + 2)
                Next
                PutStringInfo("System.Options", "bios", t)
                enddate = Now
                biosOrig = True
            Else
                'Decode the original date from the register.
                temp = biostr

                For ii = 0 To temp.Length - 1
                    biosval = biosval & Chr(Asc(temp.Substring(ii, 1)) - 2)
                Next

                enddate = CDate(biosval)
            End If

            'Get days left on activation.
            DaysLeft = 30 - Now.Subtract(enddate).TotalDays

            'Check to see if they extended their activation without activating.
            If System.IO.File.Exists("extend.bin") Then
                DaysLeft = DaysLeft + 90
            End If

            'Days left cannot be below 0.
            If DaysLeft < 0 Then
                DaysLeft = 0
            End If
gareturn:

            If biosOrig Then
                'This is the first time being used.
                'Tell user they have to activate.
                temp = "This product requires that you activate it within 30 days of installation." & vbCrLf & vbCrLf
                temp = temp + "Would you like to activate the product now?" & vbCrLf

                If MessageBox.Show(temp, "Please Activate GDS", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                    'YES!
                    expired = True
                    Help.ShowHelp(Me, GPLAppPath & GPLhelpFile, HelpNavigator.Topic, docActivatingGDS)
                End If
            Else
                If DaysLeft > 0 And Nag Then
                    'This is not the first time being used.
                    'Warn that the activation code will go out of date in X days.
                    'This will nag only if the trial will disable.
                    temp = "You have not yet activated the Guidance Development Suite." & vbCrLf & vbCrLf
                    temp = temp & "There is only " & DaysLeft.ToString & " days until this product will become disabled." & vbCrLf & vbCrLf
                    temp = temp + "Would you like to activate the product now?" & vbCrLf

                    If MessageBox.Show(temp, "Please Activate GDS", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                        'YES!
                        expired = True
                        Help.ShowHelp(Me, GPLAppPath & GPLhelpFile, HelpNavigator.Topic, docActivatingGDS)
                    End If
                End If

                If (DaysLeft = 0 And Nag) Then
                    'This is not the first time being used.
                    'Warn that the activation date has expired, if nag is on
                    temp = "This product has not been activated within 30 days of installation." & vbCrLf & vbCrLf
                    temp = temp + "You must activate the product to continue using it." & vbCrLf
                    temp = temp + "Re-directing to activation menu." & vbCrLf

                    MessageBox.Show(temp, "Please Activate GDS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    expired = True
                    Help.ShowHelp(Me, GPLAppPath & GPLhelpFile, HelpNavigator.Topic, docActivatingGDS)
                End If
            End If
        Catch ex As Exception
            'We errored, disable app.
            DaysLeft = 0
            expired = True
        End Try

        GDS_RemainingTime = expired

    End Function

    Public Function GDS_GetUserKey() As String
        Dim gdskey As String

        'Get the key from the registry.
        On Error GoTo ErrorHandler
        GetStringInfo("MelviNex", "Options", gdskey)

        If Not gdskey Is Nothing Then
            GDS_GetUserKey = gdskey
            Exit Function
        End If

        Exit Function

ErrorHandler:
        'Registry could not be read, return empty string.
        GDS_GetUserKey = ""

    End Function

    Public Function PV_GetSystemID() As String
        On Error GoTo errorhandler
        '
        'Computes and returns the System ID string for the computer.
        '
        PV_GetSystemID = OptInfo.Key

        Exit Function

errorhandler:
        PV_GetSystemID = ""

    End Function

    Public Sub PV_AuthenticateKey(ByVal Key As String, ByRef Okay As Boolean, ByRef OptionNum As Integer)
        Dim temp As String
        Dim check As Integer
        Dim miss As Integer
        Dim k As String

        On Error GoTo ErrorHandler

        'decode the product key and get the option.
        check = OptInfo.GetOptBit(Key, OptionNum, miss)

        If check = 0 Then 'Key is valid.
            Okay = True
            OptionNum = OptionNum + 1
        Else
            Okay = False
        End If

        GetStringInfo("MelviNex", "PVoption", k)

        If (Okay = True) Then 'Key is valid.
            If k Is Nothing Then 'No current key, put it in.
                PutStringInfo("MelviNex", "PVoption", Key)
            Else 'Current key exists, if different then overwrite.
                temp = k
                Select Case temp
                    Case Key
                    Case Else 'New Key
                        PutStringInfo("MelviNex", "PVoption", Key)
                End Select
            End If
        End If

        Exit Sub

ErrorHandler:
        Okay = False

    End Sub

    Public Function PV_RemainingTime(ByRef DaysLeft As Integer, ByVal Nag As Boolean) As Boolean

        'generic temporary string
        Dim temp As String
        Dim t As String

        'Was the bios value created on this call?
        Dim biosOrig As Boolean
        biosOrig = False

        'Have we disabled the application as expired?
        Dim expired As Boolean
        expired = False

        'Encoded and decoded trial start date.
        Dim biostr As String
        Dim enddate As DateTime
        Dim biosval As String

        'Registry value for product key.
        Dim pvkey As String

        Dim userKey As String
        Dim option1 As Integer

        Dim ii As Integer

        Dim ketm As Boolean

        Try
            'Get the product key.
            GetStringInfo("MelviNex", "PVoption", pvkey)

            'No key, check for expired trial or decode expiration register.
            If pvkey Is Nothing Then
                GoTo CheckBios
            Else 'Authenticate the key.
                ketm = False
                option1 = 1
                userKey = pvkey
                If userKey.Length = 0 Then
                    GoTo CheckBios
                End If
                PV_AuthenticateKey(userKey, ketm, option1)
            End If

            'Valid product key, no activation needed.
            If ketm And option1 = 2 Then
                DaysLeft = -1
            Else
                DaysLeft = 0
            End If

            GoTo pvreturn

CheckBios:
            GetStringInfo("System.Options", "bios2", biostr)

            If biostr Is Nothing Then
                'Trial version, get today's date as the birthdate.

                'Generate bios key to hide activation date.
                temp = Now
                For ii = 0 To temp.Length - 1
                    t = t & Chr(Asc(temp.Substring(ii, 1)) + 2)
                Next
                PutStringInfo("System.Options", "bios2", t)
                enddate = Now
                biosOrig = True
            Else
                'Decode the original date from the register.
                temp = biostr

                For ii = 0 To temp.Length - 1
                    biosval = biosval & Chr(Asc(temp.Substring(ii, 1)) - 2)
                Next

                enddate = CDate(biosval)
            End If

            'Get days left on activation.
            DaysLeft = 30 - Now.Subtract(enddate).TotalDays

            'Check to see if they extended their activation without activating.
            If System.IO.File.Exists("extend.bin") Then
                DaysLeft = DaysLeft + 90
            End If

            'Days left cannot be below 0.
            If DaysLeft < 0 Then
                DaysLeft = 0
            End If

pvreturn:

            If biosOrig Then
                'This is the first time being used.
                'Tell user they have to activate.
                temp = "This product requires that you activate it within 30 days of installation." & vbCrLf & vbCrLf
                temp = temp + "Would you like to activate the product now?" & vbCrLf

                If MessageBox.Show(temp, "Please Activate PreciseVision", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                    'YES!
                    expired = True
                    Help.ShowHelp(Me, GPLAppPath & GPLhelpFile, HelpNavigator.Topic, docActivatingPV)
                End If
            Else
                If DaysLeft > 0 And Nag Then
                    'This is not the first time being used.
                    'Warn that the activation code will go out of date in X days.
                    'This will nag only if the trial will disable.
                    temp = "You have not yet activated PreciseVision." & vbCrLf & vbCrLf
                    temp = temp & "There is only " & DaysLeft.ToString & " days until this product will become disabled." & vbCrLf & vbCrLf
                    temp = temp + "Would you like to activate the product now?" & vbCrLf

                    If MessageBox.Show(temp, "Please Activate PreciseVision", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                        'YES!
                        expired = True
                        Help.ShowHelp(Me, GPLAppPath & GPLhelpFile, HelpNavigator.Topic, docActivatingPV)
                    End If
                End If

                If (DaysLeft = 0 And Nag) Then
                    'This is not the first time being used.
                    'Warn that the activation date has expired, if nag is on
                    temp = "This product has not been activated within 30 days of installation." & vbCrLf & vbCrLf
                    temp = temp + "You must activate the product to continue using it." & vbCrLf
                    temp = temp + "Re-directing to activation menu." & vbCrLf

                    MessageBox.Show(temp, "Please Activate PreciseVision", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    expired = True
                    Help.ShowHelp(Me, GPLAppPath & GPLhelpFile, HelpNavigator.Topic, docActivatingPV)
                End If
            End If
        Catch ex As Exception
            'We errored, disable app.
            expired = True
            DaysLeft = 0
        End Try

        PV_RemainingTime = expired

    End Function

    Public Function PV_GetUserKey() As String
        Dim pvkey As String

        'Get the key from the registry.
        On Error GoTo ErrorHandler
        GetStringInfo("MelviNex", "PVoption", pvkey)

        If Not pvkey Is Nothing Then
            PV_GetUserKey = pvkey
            Exit Function
        End If

        Exit Function

ErrorHandler:
        'Registry could not be read, return empty string.
        PV_GetUserKey = ""

    End Function

    Private Sub PutStringInfo(ByVal Key1 As String, ByVal Key2 As String, ByVal Info As String)

        Dim rk As RegistryKey 'The app key from the registry.
        rk = Registry.ClassesRoot.CreateSubKey(Key1)
        rk.SetValue(Key2, Info)
        rk.Close()

    End Sub

    Private Function GetStringInfo(ByVal Key1 As String, ByVal Key2 As String, ByRef Info As String) As Integer

        Dim rk As RegistryKey 'The app key from the registry.
        rk = Registry.ClassesRoot.OpenSubKey(Key1)

        If Not rk Is Nothing Then
            Info = rk.GetValue(Key2)
            rk.Close()
            Return -1
        End If

    End Function

End Class
End Namespace
