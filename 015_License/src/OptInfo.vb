' Builds a per-computer ID from Windows registry data and a network adapter's MAC address, stores
' it under HKEY_CLASSES_ROOT, and checks typed pass codes against it. Key and GetOptBit call
' KeyInt, which asks GetBinaryInfo1 to read or create the binary sentinel and then has MakeKeyStr
' turn the bytes into a dashed string of hex CRC-16 groups. GetOptBit unpacks a 17-character code
' into bytes, checks them with EncDec, and compares four of them with sums of bytes from that ID
' string. InstallBinary must first make the three registry keys exist and be readable. Unins
' stores an encoded uninstall code and clears the Data value so the next ID is built afresh.
Option Strict On
Imports Microsoft.Win32
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Net.NetworkInformation
Imports GDSCommon

Public Module OptInfo

    ''' <summary>
    ''' App values pick the registry value names: 0 uses plain "Data" and "Uninstall", and any
    ''' larger value appends its number, as in "Data1" or "Uninstall1".
    ''' </summary>
    Public Const APP_PV As Integer = 0
    Public Const APP_GDS As Integer = 1
    Public Const APP_SPARE1 As Integer = 2
    Public Const APP_SPARE2 As Integer = 3

    Public Const OPT_GDS  As Integer = 1
    Public Const OPT_PV   As Integer = 2
    Public Const OPT_PV_M As Integer = 3

    Private Const TRACE_KEYS As Boolean = False
    Private Const TRACE_EXC As Boolean = False
    Private Const TRACE_REG As Boolean = False

    ''' <summary>
    ''' The three HKEY_CLASSES_ROOT keys InstallBinary checks and creates. "DefaultInfo" holds the
    ''' Data values and "MelviNex" the uninstall codes.
    ''' </summary>
    Private inst_name() As String = {"DefaultInfo", "System.Options", "MelviNex"}

    ' Called by Installer program to determine if binary license function
    ' will work on this computer.  Either:
    '   Currently Admin   and can write the license keys under HKEY_CLASSES_ROOT, or
    '   Not currently Admin and can read the license keys under HKEY_CLASSES_ROOT
    Public Function InstallBinary(bIsAdmin As Boolean, ByRef Msg As String) As Boolean
        Dim bInstall As Boolean = False
        Dim swx As Exception = Nothing

        ' Is read already possible ?
        Try
            Dim i As Integer
            Dim rkey As Microsoft.Win32.RegistryKey

            ' Each of the three keys must open for reading; a missing one jumps to notReadable
            ' with bInstall still False.
            For i = 0 To inst_name.Length - 1
                rkey = Registry.ClassesRoot.OpenSubKey(inst_name(i), _
                            RegistryKeyPermissionCheck.ReadSubTree, _
                            RegistryRights.ExecuteKey)
                ' Leaving the Try by GoTo raises no exception, so swx stays Nothing and Msg ends
                ' up empty.
                If rkey Is Nothing Then GoTo notReadable
                rkey.Close()
            Next i
            bInstall = True
        Catch ex As Exception
            swx = ex
        End Try

notReadable:
        ' Can read already, or Not Admin -> give up
        If Not bInstall Then
            ' A non-admin whose keys are missing returns False with an empty Msg, because no
            ' exception was recorded.
            If bIsAdmin Then
                ' Not read, but is admin -> try writing
                Dim SIDUser As New SecurityIdentifier(WellKnownSidType.BuiltinUsersSid, Nothing)
                Dim SIDWorld As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
                Try
                    Dim rs As New RegistrySecurity()
                    rs.AddAccessRule(New RegistryAccessRule(SIDUser, RegistryRights.FullControl, InheritanceFlags.ObjectInherit Or InheritanceFlags.ContainerInherit, PropagationFlags.None, AccessControlType.Allow))
                    rs.AddAccessRule(New RegistryAccessRule(SIDWorld, RegistryRights.ExecuteKey, InheritanceFlags.ObjectInherit Or InheritanceFlags.ContainerInherit, PropagationFlags.None, AccessControlType.Allow))
                    Dim i As Integer
                    Dim rkey As Microsoft.Win32.RegistryKey
                    For i = 0 To inst_name.Length - 1
                        rkey = Registry.ClassesRoot.CreateSubKey(inst_name(i), RegistryKeyPermissionCheck.Default, rs)
                        If rkey Is Nothing Then GoTo installDone
                        rkey.Close()
                    Next i
                    bInstall = True
                Catch ex As Exception
                    swx = ex
                End Try
            End If
        End If

installDone:
        ' Msg reports only an exception from either step, not a plain failure to read or create.
        If swx Is Nothing Then
            Msg = ""
        Else
            Msg = "Binary Installation error: Cannot install critical license information."
        End If

        Return bInstall
    End Function

    ''' <summary>
    ''' sel is 1-based and counts only Ethernet and Wi-Fi adapters in enumeration order. data is
    ''' length-prefixed: data(0) holds the address length and data(1..n) hold the bytes. For
    ''' example, with interfaces [loopback, Ethernet A, Wi-Fi B] and sel 2, sel drops to 1 at A and
    ''' to 0 at B, so B is returned. When nothing is found, data stays {0}.
    ''' </summary>
    Public Sub GetMAC(sel As Integer, ByRef data As Byte(), ByRef name As String)
        Dim NICs() As NetworkInterface, net As NetworkInterface, ByteAddr() As Byte, len As Integer, i As Integer
        ' Data(0) = 0 is basic length of MAC address list (zero length)
        ReDim data(0)
        data(0) = 0
        name = ""
        NICs = NetworkInterface.GetAllNetworkInterfaces()
        ' A sel larger than the total interface count skips the search and leaves data as {0}.
        If (Not NICs Is Nothing) AndAlso (sel <= NICs.Length) Then
            For Each net In NICs
                If net.NetworkInterfaceType = NetworkInterfaceType.Ethernet OrElse _
                   net.NetworkInterfaceType = NetworkInterfaceType.Wireless80211 Then
                    sel -= 1
                    If sel < 1 Then
                        name = net.Name
                        ByteAddr = net.GetPhysicalAddress().GetAddressBytes()
                        ReDim data(ByteAddr.Length)
                        data(0) = CByte(ByteAddr.Length)
                        For i = 1 To ByteAddr.Length
                            data(i) = ByteAddr(i - 1)
                        Next i
                        Exit Sub
                    End If
                End If
            Next net
        End If
        ' sel is still 1 here when, for example, sel 1 was asked for and no Ethernet or wireless
        ' adapter exists.
        If sel = 1 Then
            LogFile.WriteLine("License: No Network adapter found")
        End If
    End Sub

    ''' <summary>
    ''' Reads the value through the 64-bit registry view. It is used after the default view gave no
    ''' DigitalProductId. data is Nothing when the key cannot be opened, and success is logged
    ''' whenever the key opens, even if the value is missing.
    ''' </summary>
    Private Sub GetPid64(key As String, ByRef data As Byte())
        Dim b64key As Microsoft.Win32.RegistryKey
        Dim rkey As Microsoft.Win32.RegistryKey = Nothing

        b64key = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
        If Not b64key Is Nothing Then
            rkey = b64key.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion", False)
        End If
        If Not rkey Is Nothing Then
            data = CType(rkey.GetValue(key), Byte())
            rkey.Close()
            LogFile.WriteLine("License: Read ID 64-bit success")
        Else
            data = Nothing
            LogFile.WriteLine("License: Read ID 64-bit failed")
        End If
    End Sub

    ' Convert binary information to key string 
    Private Sub MakeKeyStr(Data() As Byte, ByRef KeyStr As String)

        Dim i As Integer
        Dim w As Integer
        Dim crc As Integer
        Dim cr0 As Integer
        Dim wLen As Integer
        Dim sKeyStr As String
        Dim hdig As String

        sKeyStr = ""
        ' CInt rounds half to even. A 170-byte Data gives wLen 42, so the three CRCs cover bytes
        ' 0–41, 42–83 and 84–125, and the fourth covers 126–169. Data needs at least four bytes,
        ' or the tail indexing below goes negative.
        wLen = CInt(Data.Length / 4)
        For i = 0 To 2
            crc = crc_16_sub_array(Data, i * wLen, (i + 1) * wLen - 1)
            hdig = crc.ToString("X4")
            sKeyStr += hdig + "-"
            If i = 0 Then cr0 = crc
        Next i
        ' The result has six 4-digit groups, "AAAA-BBBB-CCCC-DDDD-EEEE-FFFF". GetOptBit reads only
        ' the first four groups.
        crc = crc_16_sub_array(Data, 3 * wLen, Data.Length - 1)
        hdig = crc.ToString("X4")
        sKeyStr += hdig

        ' The last four bytes are taken as two big-endian words and XORed with the first CRC. For
        ' example, tail bytes 12 34 56 78 with cr0 = &H1111 give groups 0325 and 4769.
        For i = 0 To 1
            w = Data(Data.Length + 2 * i - 4) * 256
            w = w + Data(Data.Length + 2 * i - 3)
            w = w Xor cr0
            hdig = w.ToString("X4")
            sKeyStr += "-" + hdig
        Next i

        KeyStr = sKeyStr

    End Sub

    ' Convert binary UKeyStr to string UKeyStr
    Private Sub MakeUKeyStr(KeyStr As String, bDec As Boolean, ByRef UKeyStr As String)

        Dim i As Integer, iByte As Integer, temp As String
        Dim bKey() As Byte
        Dim splitStr() As String
        Dim fmtStr As String

        Try
            ' Strip '-' out of Key string
            splitStr = KeyStr.Split(CChar("-"))
            KeyStr = String.Join("", splitStr).Trim

            ' initialize temp variables for conversion from str to hex
            ReDim bKey(CInt(KeyStr.Length / 2 - 1))
            iByte = 0
            ' Convert an uppercase string to hex
            ' double loop each iteration of loop will take 2 hex 
            ' characters until the string has been fully parsed
            For i = 0 To KeyStr.Length - 2 Step 2
                ' A non-hex pair makes the conversion throw, and the Catch returns an empty
                ' string.
                bKey(iByte) = CByte(CInt("&H" + KeyStr.Substring(i, 2)))
                iByte += 1 ' increase byte counter
            Next i

            ' The decode path undoes the two passes in the reverse order of the encode path.
            ' Encoding runs a forward pass seeded with 165 and then a backward pass seeded with 0.
            ' Unins uses the encode path.
            If bDec Then
                ' Starting at the last index with a negative length walks the whole array from end
                ' to start.
                EncDec(0, True, bKey, bKey.Length - 1, -bKey.Length)
                EncDec(165, True, bKey, 0, bKey.Length)
            Else
                EncDec(165, False, bKey, 0, bKey.Length)
                EncDec(0, False, bKey, bKey.Length - 1, -bKey.Length)
            End If

            ' Convert bytes to string 
            fmtStr = ""
            For i = 0 To bKey.Length - 1
                ' A dash goes before every even index except 0, giving 4 hex digits per group, the
                ' same grouping as the input.
                If i > 0 And (i And 1) = 0 Then fmtStr += "-"
                temp = bKey(i).ToString("X2")
                fmtStr += temp
            Next i

        Catch ex As Exception
            fmtStr = ""
        End Try

        UKeyStr = fmtStr
    End Sub

    ' Read or Create binary secure ID, and
    ' Convert to hex string form
    Private Function KeyInt(App As Integer, Sel As Integer, Version As Integer, bCreate As Boolean, ByRef KeyStr As String) As Integer

        Dim status As Integer
        Dim data As Byte() = Nothing

        ' Get secure ID
        status = GetBinaryInfo1(App, Sel, Version, bCreate, data)

        ' Convert to ascii
        Select Case status
        ' -4 (no MAC matched) still produces an ID string, because GetBinaryInfo1 fills Info
        ' before returning it. The status is passed on unchanged so callers decide.
        Case 0, -4
            ' Status 0 with no data happens, for example, when Version is 0 and Sel 1 found no
            ' signing hash.
            If data Is Nothing Then
                KeyStr = "*Cannot create computer ID*"
            Else
                MakeKeyStr(data, KeyStr)
            End If
        Case -2
            KeyStr = "*Cannot create computer ID*"
        Case -3
            KeyStr = "*Exception reading computer ID*"
        Case -5
            KeyStr = "*Computer ID generation cancelled*"
        Case Else
            KeyStr = "*Cannot read computer ID*"
        End Select

        LogFile.WriteLine("License: Computer ID " + KeyStr)

        Return status
    End Function

    Public Function Key(App As Integer, bCreate As Boolean, ByRef Status As Integer) As String
        ' Read or create computer unique ID
        Dim ret As String = ""
        Try
            ' The public ID always uses the first signing-hash entry and the Data sentinel
            ' (Version 1).
            Status = KeyInt(App, 1, 1, bCreate, ret)
        Catch ex As Exception
            ' -3 is the same code KeyInt's path uses for an exception.
            Status = -3
            ret = "Exception reading computer ID"
        End Try
        Return ret
    End Function

    Public Function GetOptBit(App As Integer, Pass As String, ByVal bCreate As Boolean, _
                              ByRef OptBit As Integer, ByRef Flags As Integer) As Integer

        ' Check pass code 
        ' returns -1 if error or no match : OptBit = -1 
        '          0 if match

        Dim i As Integer, j As Integer, k As Integer, l As Integer
        Dim pIndex As Integer
        Dim ret As Integer
        ' Fifteen 5-bit characters fill 75 bits. Writes reach index 9 at most.
        Dim aPass(10) As Byte
        Dim accum As Integer
        Dim dig As Integer
        Dim kStr As String
        Dim userKeys(8) As Integer

        pIndex = 1
        kStr = ""

        Try
            LogFile.WriteLine("License: Check license: " + Pass)

            ' Convert user codes from Pass string to array of bytes
            If Pass.Length = 17 Then

                ' Exactly 15 non-dash characters must appear among the 17. Fewer dashes leave
                ' characters unread. More dashes make Mid run past the end, so Asc throws and the
                ' Catch handles it.
                For i = 0 To 14

                    ' Characters are packed big-endian at bit offset i*5: j is the byte and k is
                    ' the bit within it. For example, i = 3 gives offset 15, j = 1, k = 7. dig is
                    ' shifted left by 4, so its bits land in bit 0 of aPass(1) and the top four
                    ' bits of aPass(2).
                    j = (i * 5) \ 8
                    k = (i * 5) - j * 8

                    Do
                        l = CByte(Asc(Mid(Pass, pIndex, 1)))
                        pIndex += 1
                    Loop While l = CByte(Asc("-"))

                    ' Letters A–Z give 0–25. Characters below "A" are offset by 24, so "2" to "7"
                    ' give 26–31. Lowercase letters exceed 31 and are rejected.
                    If (l >= CByte(Asc("A"))) Then
                        dig = l - CByte(Asc("A"))
                    Else
                        dig = l - 24
                    End If

                    If dig > 31 Then
                        GoTo invalidKey
                    End If

                    dig = dig << (11 - k)

                    aPass(j) = CByte(aPass(j) Or (dig >> 8))
                    aPass(j + 1) = CByte(aPass(j + 1) Or (dig And &HFF))

                Next i

                ' decode array
                accum = aPass(0)
                accum = accum << 8
                accum = accum + aPass(1)

                ' Decodes bytes 2–8 in place with that seed. Its returned CRC is overwritten on
                ' the next line.
                dig = EncDec(accum, True, aPass, 2, 7)

                ' Check array
                dig = EncDec(&HBEAD, True, aPass, 2, 7)

                If (dig = accum AndAlso aPass(8) = CByte(Asc("S"))) Then

                    ' Get secure id, if available
                    For i = 1 To 100
                        ret = KeyInt(App, i, 1, bCreate, kStr)
                        If ret < 0 Then
                            Exit For
                        End If

                        ' The pairs are the high and low bytes of the first four groups of the ID
                        ' string. With groups 12AB, 34CD, 5601 and 7802, bytes 2–5 must be &H68,
                        ' &HAC, &HAC and &HCF, because group 1 is paired with group 3 and group 2
                        ' with group 4.
                        userKeys(0) = CInt(Val("&H" + Mid(kStr, 1, 2)))
                        userKeys(1) = CInt(Val("&H" + Mid(kStr, 3, 2)))
                        userKeys(2) = CInt(Val("&H" + Mid(kStr, 6, 2)))
                        userKeys(3) = CInt(Val("&H" + Mid(kStr, 8, 2)))
                        userKeys(4) = CInt(Val("&H" + Mid(kStr, 11, 2)))
                        userKeys(5) = CInt(Val("&H" + Mid(kStr, 13, 2)))
                        userKeys(6) = CInt(Val("&H" + Mid(kStr, 16, 2)))
                        userKeys(7) = CInt(Val("&H" + Mid(kStr, 18, 2)))

                        If (aPass(2) = ((userKeys(0) + userKeys(4)) And &HFF)) And _
                           (aPass(3) = ((userKeys(1) + userKeys(5)) And &HFF)) And _
                           (aPass(4) = ((userKeys(2) + userKeys(6)) And &HFF)) And _
                           (aPass(5) = ((userKeys(3) + userKeys(7)) And &HFF)) Then
                            GoTo foundMatch
                        End If
                    Next i

                    ' Second search with Version 0. There GetBinaryInfo1 returns only the
                    ' signing-hash data, without the Data sentinel, so a code made from that ID is
                    ' also accepted.
                    For i = 1 To 100
                        ret = KeyInt(App, i, 0, bCreate, kStr)
                        If ret < 0 Then
                            GoTo Exhaust
                        End If

                        userKeys(0) = CInt(Val("&H" + Mid(kStr, 1, 2)))
                        userKeys(1) = CInt(Val("&H" + Mid(kStr, 3, 2)))
                        userKeys(2) = CInt(Val("&H" + Mid(kStr, 6, 2)))
                        userKeys(3) = CInt(Val("&H" + Mid(kStr, 8, 2)))
                        userKeys(4) = CInt(Val("&H" + Mid(kStr, 11, 2)))
                        userKeys(5) = CInt(Val("&H" + Mid(kStr, 13, 2)))
                        userKeys(6) = CInt(Val("&H" + Mid(kStr, 16, 2)))
                        userKeys(7) = CInt(Val("&H" + Mid(kStr, 18, 2)))

                        If (aPass(2) = ((userKeys(0) + userKeys(4)) And &HFF)) And _
                           (aPass(3) = ((userKeys(1) + userKeys(5)) And &HFF)) And _
                           (aPass(4) = ((userKeys(2) + userKeys(6)) And &HFF)) And _
                           (aPass(5) = ((userKeys(3) + userKeys(7)) And &HFF)) Then
                            GoTo foundMatch
                        End If
                    Next i

                    GoTo Exhaust

foundMatch:

                    LogFile.WriteLine("License: Key authenticated")

                    ' On a match, the option bits and flags come from decoded bytes 6 and 7.
                    OptBit = aPass(6)
                    Flags = aPass(7)
                    Return 0

' Falls through to invalidKey, so a mismatch also logs "Invalid key" and waits.
Exhaust:
                    LogFile.WriteLine("License: Key does not match")
                End If

            End If

invalidKey:
            LogFile.WriteLine("License: Invalid key")

            ' Every rejection except one caused by an exception waits one second before returning.
            System.Threading.Thread.Sleep(1000)
            OptBit = -1
            Flags = 0
            Return -1

        Catch ex As Exception
            LogFile.WriteLine("License: Exception checking key")
            OptBit = -1
            Flags = 0
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Returns "" when the key or the value is missing, or when reading throws.
    ''' </summary>
    Public Function GetUnins(ByVal App As Integer) As String
        GetUnins = ""
        Dim Key1 As String = "Uninstall"
        If App > 0 Then Key1 += CStr(App)
        Try
            GetStringInfo("MelviNex", Key1, GetUnins)
            If GetUnins Is Nothing Then GetUnins = ""
        Catch ex As Exception
            GetUnins = ""
        End Try
    End Function

    Public Sub Unins(ByVal App As Integer)
        Dim UKeyStr As String
        Dim Key1 As String = "Uninstall"
        Dim keyStatus As Integer
        Dim KeyStr As String
        Dim Data(0) As Byte

        If App > 0 Then Key1 += CStr(App)

        ' Save uninstall code in the registry, to prevent reading the previous info
        ' even if the license has been voided
        Try

            ' An existing uninstall code is kept, so repeated calls do not overwrite it.
            UKeyStr = GetUnins(App)

            If UKeyStr.Length = 0 Then
                ' bCreate is False, so no adapter dialog is shown and no new sentinel is made
                ' here.
                KeyStr = Key(App, False, keyStatus)
                If keyStatus = 0 OrElse keyStatus = -4 Then
                    ' Stores the encoded form of the ID, not the ID string itself.
                    Call MakeUKeyStr(KeyStr, False, UKeyStr)

                    PutStringInfo("MelviNex", Key1, UKeyStr)
                    LogFile.WriteLine("License: Uninstalling ID " + KeyStr + ", code: " + UKeyStr)
                End If
            End If

        Catch ex As Exception
            LogFile.WriteLine("License: Uninstall exception 1: " + ex.Message)
        End Try

        ' Also clear information regarding trial expiration and option bits
        Key1 = "Data"
        If App > 0 Then Key1 += CStr(App)

        Try
            ' A single zero byte counts as no sentinel in GetBinaryInfo1 (6 bytes or fewer), so
            ' the next call with creation allowed builds a new one.
            Data(0) = 0
            PutBinaryInfo2("DefaultInfo", Key1, Data)
        Catch ex As Exception
            LogFile.WriteLine("License: Uninstall exception 2: " + ex.Message)
        End Try

    End Sub

    ' Write information to a non-Admin writable regkey 
    ' Used for per-user options bits and MACID info, and
    ' for HKEY_CLASSES_ROOT
    Private Sub PutBinaryInfo2(Key1 As String, Key2 As String, Info() As Byte)

        Dim rkey As Microsoft.Win32.RegistryKey

        ' CreateSubKey opens or creates the key. Exceptions go to the caller, and each caller here
        ' wraps the call in a Try.
        rkey = Registry.ClassesRoot.CreateSubKey(Key1)
        rkey.SetValue(Key2, Info)
        rkey.Close()

    End Sub

    ' Read information from a non-Admin writable regkey 
    Private Function GetBinaryInfo2(Key1 As String, Key2 As String, ByRef Info() As Byte) As Integer
        ' Returns -1 for a missing key or value and 0 otherwise. Info is left as passed when the
        ' key is missing.
        GetBinaryInfo2 = -1

        Dim rkey As Microsoft.Win32.RegistryKey

        rkey = Registry.ClassesRoot.OpenSubKey(Key1, False)
        If Not rkey Is Nothing Then
            Info = CType(rkey.GetValue(Key2), Byte())
            rkey.Close()
            If Not Info Is Nothing Then GetBinaryInfo2 = 0
        End If

    End Function

    ''' <summary>
    ''' Status codes: 0 found or created, -1 not found, -2 creation failed, -3 exception, -4 no MAC
    ''' matched, -5 dialog cancelled. On success, Info gets the signing-hash bytes, when present,
    ''' followed by the sentinel.
    ''' </summary>
    Private Function GetBinaryInfo1(App As Integer, Sel As Integer, Version As Integer, bCreate As Boolean, ByRef Info() As Byte) As Integer
        GetBinaryInfo1 = -1

        Dim i As Integer
        Dim skey As Microsoft.Win32.RegistryKey
        Dim keyin As String()

        Dim regSentinel As Byte() = Nothing
        Dim MACID As Byte() = Nothing

        Try
            ' Sel picks the Nth subkey of SYSTEM\WPA whose name starts with "signinghash",
            ' ignoring case. i counts from 0.
            skey = Registry.LocalMachine.OpenSubKey("SYSTEM\WPA", False)
            If skey Is Nothing Then
                LogFile.WriteLine("License: Id not found #1")
            Else
                keyin = skey.GetSubKeyNames()
                If keyin Is Nothing Then
                    LogFile.WriteLine("License: Id not found #2")
                Else
                    For Each subKeyName As String In keyin
                        If subKeyName.ToLower.StartsWith("signinghash") Then
                            i += 1
                            If i = Sel Then
                                Dim rkey As Microsoft.Win32.RegistryKey
                                rkey = Registry.LocalMachine.OpenSubKey("SYSTEM\WPA\" + subKeyName, False)
                                If Not rkey Is Nothing Then
                                    Info = CType(rkey.GetValue("SigningHashData"), Byte())
                                    display_info("GBI1 key: ", Info)
                                    rkey.Close()
                                    skey.Close()
                                    If Not Info Is Nothing Then GoTo idFound
                                    LogFile.WriteLine("License: Id not found #3")
                                    ' If the chosen subkey cannot be opened, the loop goes on, but
                                    ' i has already passed Sel, so nothing else matches.
                                    GoTo noId
                                End If
                            End If
                        End If
                    Next
                    skey.Close()
                End If
            End If

noId:
            ' For Sel 1 the search goes on without a signing hash, so the ID is the sentinel
            ' alone.
            Info = Nothing

            ' Any other Sel without a hash returns -1, which is what ends GetOptBit's search
            ' loops.
            If Sel <> 1 Then
                GetBinaryInfo1 = -1
                Exit Function
            End If

idFound:
            ' Regsistry ID is available

            If Version = 0 Then
                ' this will be the machine code to unlock the default
                ' Not applicable to MACID 
                GetBinaryInfo1 = 0
                ' Version 0 returns only the signing hash. For Sel 1 that may be Nothing with
                ' status 0.
                Exit Function
            End If

            ' DefaultInfo\Data1 semi-admin writable file is search 1st

            Dim KeyStr As String
            KeyStr = "Data"
            If App > 0 Then KeyStr += CStr(App)

            GetBinaryInfo1 = GetBinaryInfo2("DefaultInfo", KeyStr, regSentinel)
            If GetBinaryInfo1 < 0 Then
                If App > 0 Then
                    ' Falls back to the shared "Data" value and copies it to the numbered name, so
                    ' later reads find it directly.
                    GetBinaryInfo1 = GetBinaryInfo2("DefaultInfo", "Data", regSentinel)
                    If GetBinaryInfo1 < 0 Then
                        LogFile.WriteLine("License: Id not found #5")
                        GoTo noDefTry
                    End If
                    PutBinaryInfo2("DefaultInfo", KeyStr, regSentinel)
                Else
                    LogFile.WriteLine("License: Id not found #4")
                    GoTo noDefTry
                End If
            End If
            ' this code has earlier had 6 bytes
            If regSentinel.Length <= 6 Then
                ' Values of 6 bytes or fewer, such as the single zero byte Unins writes, count as
                ' no sentinel.
                LogFile.WriteLine("License: Id not found #6")
                GoTo noDefTry
            End If

            display_info("GBI1 default: ", regSentinel)

            ' Check MACID 

            Dim MACIDName As String
            ' A created sentinel is the 164-byte product ID followed by GetMAC's length-prefixed
            ' address. For example, a 6-byte MAC gives 171 bytes, with the length byte at index
            ' 164 and the address at 165–170. Shorter values skip the MAC check.
            If regSentinel.Length <= 164 Then
                ' this is an older Date sentinel 
                LogFile.WriteLine("License: MACID not checked")
                GetBinaryInfo1 = 0
            Else
                MACIDName = ""
                ' Tries adapters 1 to 16 in GetMAC order.
                For j = 1 To 16
                    GetMAC(j, MACID, MACIDName)
                    display_info("GBI1 mac " + CStr(j) + ": ", MACID)
                    If MACID Is Nothing Then
                        LogFile.WriteLine("License: MACID not matched")
                        GetBinaryInfo1 = -4
                        GoTo macDone
                    End If
                    LogFile.WriteLine("License: Checking MACID " + dlgSelectMACID.FormatMACID(MACID) + ", " + MACIDName)
                    ' Only the total length is checked against the length byte. The stored length
                    ' byte itself is not compared.
                    If regSentinel.Length = 165 + MACID(0) Then
                        For i = 1 To MACID(0)
                            If regSentinel(164 + i) <> MACID(i) Then
                                GoTo nextMAC
                            End If
                        Next
                        LogFile.WriteLine("License: Matched MACID")
                        GetBinaryInfo1 = 0
                        GoTo macDone
                    End If
nextMAC:
                Next
                LogFile.WriteLine("License: No MACID matched")
                ' -4 still falls through to macDone, so Info receives the sentinel anyway.
                GetBinaryInfo1 = -4
                ' Don't allow try with the default, since
                ' this is known to be no match, not error
            End If

macDone:
            ' returning new info (if needed)
            ba_append(Info, regSentinel)
            display_info("GBI1 match done: ", Info)
            Exit Function

noDefTry:
            ' Without bCreate, no dialog is shown and the result is -1.
            If Not bCreate Then
                GetBinaryInfo1 = -1
                Exit Function
            End If
            ' Create Data file in current user info only
            skey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion", RegistryKeyPermissionCheck.ReadSubTree, RegistryRights.ExecuteKey)

            ' A missing value casts to Nothing, which triggers the 64-bit view read.
            regSentinel = CType(skey.GetValue("DigitalProductId"), Byte())
            skey.Close()
            If Not regSentinel Is Nothing Then
                LogFile.WriteLine("License: Read ID 32-bit, status: 0")
                display_info("GBI1 create pid: ", regSentinel)
            Else
                GetPid64("DigitalProductId", regSentinel)
                If (regSentinel Is Nothing) OrElse regSentinel.Length = 0 Then
                    GetBinaryInfo1 = -2
                    Exit Function
                End If
                display_info("GBI1 create pid64: ", regSentinel)
            End If
            ' Overwrites the first six bytes with the low 48 bits of the current tick count, low
            ' byte first. Two sentinels made from the same product ID therefore differ.
            Dim time As Long
            time = Date.Now.Ticks
            For i = 0 To 5
                regSentinel(i) = CByte(time And &HFF)
                time = time >> 8
            Next

            Dim dlg As New dlgSelectMACID
            If dlg.Number < 1 Then
                LogFile.WriteLine("License: No MACIDs detected")
                GetBinaryInfo1 = -2
                Exit Function
            Else
                If dlg.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    LogFile.WriteLine("License: Cancelled by user")
                    GetBinaryInfo1 = -5
                    Exit Function
                End If
            End If
            MACID = dlg.SelectedMACID
            ' A zero length byte means no address, in GetMAC's layout.
            If MACID(0) = 0 Then
                LogFile.WriteLine("License: No MACID selected")
                GetBinaryInfo1 = -2
                Exit Function
            End If
            display_info("GBI1 create mac: ", MACID)
            LogFile.WriteLine("License: Create using MACID " + dlgSelectMACID.FormatMACID(MACID) + ", " + dlg.SelectedMACIDName)

            ba_append(regSentinel, MACID)

            ' KeyStr was set before every jump to noDefTry, so the numbered value name is written.
            PutBinaryInfo2("DefaultInfo", KeyStr, regSentinel)

            ' Reads the value back to confirm the write. The value read replaces regSentinel.
            GetBinaryInfo1 = GetBinaryInfo2("DefaultInfo", KeyStr, regSentinel)
            If GetBinaryInfo1 < 0 Then
                LogFile.WriteLine("License: Create failed")
                GetBinaryInfo1 = -2
                Exit Function
            End If

            ' Info is now the signing hash, or nothing, followed by the new sentinel.
            ba_append(Info, regSentinel)
            GetBinaryInfo1 = 0
            LogFile.WriteLine("License: Create succeeded")
            display_info("GBI1 create done: ", Info)

        Catch ex As Exception
            ' Any exception, including a failed dialog or registry call, returns -3.
            LogFile.WriteLine("License: Exception: " + ex.Message)
            GetBinaryInfo1 = -3
        End Try

    End Function


    Private Sub PutStringInfo(Key1 As String, Key2 As String, Info As String)

        Dim rkey As Microsoft.Win32.RegistryKey

        rkey = Registry.ClassesRoot.CreateSubKey(Key1)
        rkey.SetValue(Key2, Info)
        rkey.Close()

    End Sub

    Private Sub GetStringInfo(Key1 As String, Key2 As String, ByRef Info As String)

        Dim rkey As Microsoft.Win32.RegistryKey
        ' Info stays Nothing when the key or value is missing. GetUnins maps that to "".
        Info = Nothing
        rkey = Registry.ClassesRoot.OpenSubKey(Key1, False)
        If Not rkey Is Nothing Then
            Info = CType(rkey.GetValue(Key2), String)
            rkey.Close()
        End If

    End Sub

    ''' <summary>
    ''' Reflected CRC-16 with polynomial &amp;HA001, processed one bit per pass, low bit first. For
    ''' example, byte 1 with accum 0 gives &amp;HC0C1.
    ''' </summary>
    Private Function crc_16_1(c As Byte, accum As Integer) As Integer
        ' Calculate 16 bit CRC of one byte
        Dim i As Integer
        Dim a As Byte

        For i = 0 To 7
            ' exclusive or of input byte and previous value of accum
            a = CByte(((c Xor accum) And &H1))
            ' shift result down 1 bit
            accum = accum >> 1
            ' if a then flip bits 0, 13 and 15
            If a <> 0 Then
                accum = accum Xor &HA001
            End If
            ' shift byte value down 1 bit
            c = CByte((c >> 1) And &H7F)
        Next
        crc_16_1 = accum And &HFFFF
    End Function

    Private Function crc_16_sub_array(Data As Byte(), First As Integer, Last As Integer) As Integer
        Dim AX As Integer
        Dim i As Integer

        AX = 0
        ' Both bounds are inclusive. When First is greater than Last, the bytes are fed in reverse
        ' order. The CRC starts from 0.
        If First <= Last Then
            For i = First To Last
                AX = crc_16_1(Data(i), AX)
            Next i
        Else
            For i = First To Last Step -1
                AX = crc_16_1(Data(i), AX)
            Next i
        End If
        crc_16_sub_array = AX
    End Function

    Private Function EncDec(accum As Integer, bDec As Boolean, Data As Byte(), DataIndex1 As Integer, Length As Integer) As Integer
        ' Length is the number of bytes to decrypt encrypt.
        ' for decryption Length must be negative and Data[DataIndex1] must point to the last character decrypted
        ' for encryption Length must be positive and Data[DataIndex1] must point to the next byte needing encryption
        ' accum passed must either be 0 forthe first one to encrypt decrypt or the last parameter returned from 
        ' any previous call to EncDec.
        Dim index As Integer, last As Integer, increment As Integer
        Dim data_sav As Byte
        ' Forward covers DataIndex1 to DataIndex1+Length-1. Backward with a negative Length covers
        ' DataIndex1 down to DataIndex1+Length+1. For example, start 11 with Length -12 covers 11
        ' down to 0. Length 0 runs no pass and returns accum.
        last = DataIndex1 + Length - 1
        increment = 1
        If Length < 0 Then
            last = DataIndex1 + Length + 1
            increment = -1
        End If

        For index = DataIndex1 To last Step increment
            data_sav = Data(index)
            ' Each byte is XORed with the low byte of the running CRC.
            Data(index) = ToByte(data_sav Xor accum)

            ' The CRC chain always runs on the plain byte, so encoding and decoding produce the
            ' same sequence of accum values and undo each other.
            If bDec Then
                'for decryption 
                ' the byte saved (data_sav) is the decrypted byte
                data_sav = ToByte(data_sav Xor accum)
            End If

            accum = crc_16_1(data_sav, accum)
        Next index

        EncDec = accum And &HFFFF
    End Function

    Private Function ToByte(Num As Integer) As Byte
        ToByte = CByte(Num And &HFF)
    End Function

    Private Sub ba_append(ByRef old() As Byte, more() As Byte)
        Dim i, j, k As Integer
        ' A Nothing more leaves old unchanged. A Nothing old becomes a copy of more.
        If more Is Nothing Then Exit Sub
        j = 0
        If Not old Is Nothing Then j = old.Length
        k = more.Length
        ReDim Preserve old(j + k - 1)
        For i = 0 To k - 1
            old(j + i) = more(i)
        Next i
    End Sub

    Private Sub display_info(title As String, ByRef info() As Byte)
        ' use to debug only
    End Sub

End Module
