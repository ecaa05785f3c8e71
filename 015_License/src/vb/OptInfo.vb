Namespace vb
''' <summary>
''' Derives a machine-bound license key from Windows activation registry data and a stored hardware
''' record, and checks unlock codes against it. GetBinaryInfo1 gathers the bytes: a SYSTEM\WPA
''' signing hash, plus a HKEY_CLASSES_ROOT record built from the product ID, a timestamp and a
''' network adapter address, which is created when absent. MakeKeyStr turns those bytes into four
''' CRC-16 groups. GetOptBit unpacks a 15-symbol code, unscrambles it with EncDec, and accepts it
''' when its bytes equal sums of a key's bytes. Unins turns the current key into a scrambled
''' uninstall string, then rebuilds the hardware record so later keys differ.
''' </summary>
Public Module OptInfo

    Public Sub MakeKeyStr(ByVal Data() As Byte, ByRef KeyStr As String)
        Dim len, i, crc As Integer
        Dim s As String
        ' Splits Data into four spans, and the Double quotient is rounded into len. For 20 bytes,
        ' len is 5, so the loop covers 0–4, 5–9 and 10–14, and the last group takes 15–19 plus any
        ' remainder.
        len = Data.Length / 4
        i = 0
        Do While (i <= 2)
            crc = crc_16_sub_array(Data, (i * len), (((i + 1) * len) - 1))
            ' Each CRC becomes four upper-case hex digits, giving the 19-character form
            ' XXXX-XXXX-XXXX-XXXX.
            s = s & crc.ToString("X4") & "-"
            i = (i + 1)
        Loop
        crc = crc_16_sub_array(Data, (3 * len), (Data.Length - 1))
        s = s & crc.ToString("X4")
        KeyStr = s
    End Sub

    ''' <summary>
    ''' Scrambles the key string (bDec False) or unscrambles it (bDec True) and keeps the
    ''' dash-grouped layout. Any exception, such as a non-hex pair, yields an empty string.
    ''' </summary>
    Public Sub MakeUKeyStr(ByVal KeyStr As String, ByVal bDec As Boolean, ByRef UKeyStr As String)
        Dim i, len, i2 As Integer
        Dim Data() As Byte
        Dim s As String

        Try
            ' A 19-character key holds 16 hex digits, so the size is (19-3)/2-1 = 7, which makes
            ' an 8-byte array.
            ReDim Data((KeyStr.Length - 3) / 2 - 1)
            Do While (i < (KeyStr.Length - 1))
                ' A hex pair advances i by two in total and a dash by one, so i always lands on
                ' the first character of a pair.
                If KeyStr.Substring(i, 1) <> "-" Then
                    Data(i2) = CInt("&H" & KeyStr.Substring(i, 2))
                    i2 = (i2 + 1)
                    i = (i + 1)
                End If
                i = i + 1
            Loop

            ' The two modes run the same passes in opposite order. Encoding goes forward with seed
            ' &HA5, then backward from the last byte with seed 0, so decoding undoes it exactly.
            If bDec Then
                Call EncDec(0, True, Data, Data.Length - 1, -Data.Length)
                Call EncDec(&HA5, True, Data, 0, Data.Length)
            Else
                Call EncDec(&HA5, False, Data, 0, Data.Length)
                Call EncDec(0, False, Data, Data.Length - 1, -Data.Length)
            End If

            s = ""
            For i = 0 To (Data.Length - 1)
                ' A dash goes before every even index after 0, which regroups the bytes into four
                ' groups of four hex digits.
                If ((i > 0) And Not ((i And 1) = 1)) Then
                    s = s & "-"
                End If
                Dim q As String = Data(i).ToString("X2")
                s = s & q
            Next i
        Catch ex As Exception
            s = ""
        End Try

        UKeyStr = s
    End Sub

    ''' <summary>
    ''' Formats the data with MakeKeyStr only when GetBinaryInfo1 returns nonzero; otherwise KeyStr
    ''' is left as passed in.
    ''' </summary>
    Private Function KeyInt(ByVal Sel As Integer, ByVal Version As Integer, ByRef KeyStr As String) As Integer
        Dim Data() As Byte

        KeyInt = GetBinaryInfo1(Sel, Version, Data)
        If KeyInt <> 0 Then
            MakeKeyStr(Data, KeyStr)
        End If

        Return KeyInt
    End Function

    Public Function Key() As String
        Dim KeyStr As String

        If KeyInt(1, 1, KeyStr) = 0 Then
            Throw New Exception("Unable to read license info")
        End If

        Return KeyStr
    End Function

    ''' <summary>
    ''' Returns 0 with the decoded option byte and flags when the code matches any key the machine
    ''' can produce. Otherwise it returns -1, sets OptBit to -1 and Flags to 0, and first waits one
    ''' second.
    ''' </summary>
    Public Function GetOptBit(ByVal Pass As String, ByRef OptBit As Integer, ByRef Flags As Integer) As Integer
        Dim Data(10) As Byte
        Dim crc, len As Integer
        Dim i1, c, i2, sel As Integer
        Dim s As String

        Dim in_v(8) As Integer
        ' crc is used here as the 1-based read position in Pass, not as a checksum.
        crc = 1
        i1 = 0
        Do While (i1 <= 14)
            Dim bi_char As Byte
            Dim bi_byte As Integer
            Dim bi_shift As Integer

            ' Symbols are packed five bits each, most significant bit first. Symbol 0 fills the
            ' top of Data(0), symbol 1 (shift 5) spans the bottom of Data(0) and the top of
            ' Data(1), and symbol 14 ends in Data(9).
            bi_byte = i1 * 5 \ 8
            bi_shift = i1 * 5 - bi_byte * 8
            Do
                bi_char = Asc(Mid(Pass, crc, 1))
                crc = (crc + 1)
            Loop While bi_char = Asc("-")

            ' A–Z map to 0–25 and 2–7 map to 26–31. A value above 31, as from a lower-case letter,
            ' rejects the code.
            If bi_char >= Asc("A") Then
                c = bi_char - Asc("A")
            Else
                c = bi_char - 24
            End If

            If c > 31 Then
                GoTo not_matched
            End If

            ' Shifting by 11 minus the bit offset puts the five bits in a 16-bit window whose high
            ' byte is Data(bi_byte).
            c = c << (11 - bi_shift)
            Data(bi_byte) = Data(bi_byte) Or (c >> 8)
            Data(bi_byte + 1) = Data(bi_byte + 1) Or (c And &HFF)

            i1 = (i1 + 1)
        Loop

        crc = Data(0)
        crc = (crc << 8)
        crc = (crc + Data(1))
        ' Bytes 2–8 are unscrambled twice in place: first seeded with the big-endian check value
        ' from bytes 0–1, then with a fixed seed. The second pass's CRC must equal the check
        ' value, and byte 8 must be "S".
        c = EncDec(crc, True, Data, 2, 7)
        c = EncDec(&HBEAD, True, Data, 2, 7)
        If (c <> crc) Or (Data(8) <> Asc("S")) Then
            GoTo not_matched
        End If

        sel = 1
        ' Tries keys for successive signing hashes with the hardware record (Version 1), then
        ' without it (Version 0), up to 100 of each.
        Do While (CInt(KeyInt(sel, 1, s)) <> 0)
            ' The key's eight bytes sit at positions 1, 3, 6, 8, 11, 13, 16 and 18. Decoded byte
            ' 2+k must equal (in_v(k)+in_v(k+4)) And 255, so &HF0 and &H20 require &H10.
            in_v(0) = Val("&H" & Mid(s, 1, 2))
            in_v(1) = Val("&H" & Mid(s, 3, 2))
            in_v(2) = Val("&H" & Mid(s, 6, 2))
            in_v(3) = Val("&H" & Mid(s, 8, 2))
            in_v(4) = Val("&H" & Mid(s, 11, 2))
            in_v(5) = Val("&H" & Mid(s, 13, 2))
            in_v(6) = Val("&H" & Mid(s, 16, 2))
            in_v(7) = Val("&H" & Mid(s, 18, 2))

            If ((Data(2) = (((in_v(0) + in_v(4)) And 255))) And _
            (Data(3) = (((in_v(1) + in_v(5)) And 255))) And _
            (Data(4) = (((in_v(2) + in_v(6)) And 255))) And _
            (Data(5) = (((in_v(3) + in_v(7)) And 255)))) Then
                GoTo match
            End If
            sel = (sel + 1)
            If sel > 100 Then
                Exit Do
            End If
        Loop

        sel = 1
        Do While (CInt(KeyInt(sel, 0, s)) <> 0)
            in_v(0) = Val("&H" & Mid(s, 1, 2))
            in_v(1) = Val("&H" & Mid(s, 3, 2))
            in_v(2) = Val("&H" & Mid(s, 6, 2))
            in_v(3) = Val("&H" & Mid(s, 8, 2))
            in_v(4) = Val("&H" & Mid(s, 11, 2))
            in_v(5) = Val("&H" & Mid(s, 13, 2))
            in_v(6) = Val("&H" & Mid(s, 16, 2))
            in_v(7) = Val("&H" & Mid(s, 18, 2))

            If ((Data(2) = (((in_v(0) + in_v(4)) And 255))) And _
            (Data(3) = (((in_v(1) + in_v(5)) And 255))) And _
            (Data(4) = (((in_v(2) + in_v(6)) And 255))) And _
            (Data(5) = (((in_v(3) + in_v(7)) And 255)))) Then
                GoTo match
            End If
            sel = (sel + 1)
            If sel > 100 Then GoTo not_matched
        Loop

not_matched:
        System.Threading.Thread.Sleep(1000)
        OptBit = -1
        Flags = 0
        GetOptBit = -1
        Exit Function

match:
        ' Decoded bytes 6 and 7 carry the result.
        OptBit = Data(6)
        Flags = Data(7)
        GetOptBit = 0
    End Function


    '
    ' Uninstall support
    '

    Public Function GetUnins() As String
        Dim s As String

        Try
            ' A missing key or value, or any exception, gives an empty string rather than Nothing.
            GetStringInfo("MelviNex", "Uninstall", s)
            If s Is Nothing Then s = ""
        Catch ex As Exception
            s = ""
        End Try

        Return s
    End Function

    Public Sub Unins()
        Dim i1 As Integer
        Dim ba2(16), data() As Byte
        Dim len As Integer
        Dim reg As Microsoft.Win32.RegistryKey
        Dim TS As Long

        Try
            Dim s As String
            s = GetUnins()
            ' Comparing a string to Nothing with = is also true for "", so this runs whenever no
            ' uninstall string is stored.
            If s = Nothing Then

                ' Captures the current key before the hardware record is replaced below, because
                ' replacing it changes later keys.
                MakeUKeyStr(Key(), False, s)

                reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
                data = reg.GetValue("DigitalProductId")
                reg.Close()

                TS = DateTime.Now.Ticks

                ' The low six bytes of the tick count, least significant first, overwrite the
                ' start of the product ID copy.
                For i1 = 0 To 5
                    data(i1) = TS And 255
                    TS = TS >> 8
                Next

                ' ba2(0) is used as the count of address bytes that follow. When it is 0, a count
                ' of six with zero bytes is substituted.
                MUtil.MClass.GetMAC(1, ba2.Length, ba2)
                If ba2(0) = 0 Then
                    ReDim ba2(6)
                    ba2(0) = 6
                End If
                len = ba2(0)
                ReDim Preserve ba2(len)
                ba_append(data, ba2)

                PutBinaryInfo2("DefaultInfo", "Data", data)

                ' Written last, so an earlier exception leaves no uninstall string and a later
                ' call tries again.
                PutStringInfo("MelviNex", "Uninstall", s)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PutBinaryInfo2(ByVal Key1 As String, ByVal Key2 As String, ByVal Info() As Byte)
        With Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(Key1)
            .SetValue(Key2, Info)
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Returns -1 only when both the subkey and the value exist; otherwise it returns the default
    ''' 0.
    ''' </summary>
    Private Function GetBinaryInfo2(ByVal Key1 As String, ByVal Key2 As String, ByRef Info() As Byte) As Integer
        Dim reg As Microsoft.Win32.RegistryKey
        reg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Key1)
        If (reg Is Nothing) = False Then
            Info = reg.GetValue(Key2)
            reg.Close()
            If Info Is Nothing = False Then
                GetBinaryInfo2 = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns -1 with Info set to the Sel-th signinghash subkey's data (any case, enumeration
    ''' order), followed by the hardware record when Version is nonzero. Returns 0 when Sel passes
    ''' the last hash (Sel above 1) or on any exception.
    ''' </summary>
    Public Function GetBinaryInfo1(ByVal Sel As Integer, ByVal Version As Integer, ByRef Info() As Byte) As Integer
        Dim i1, c, len As Integer
        Dim ba2(16), data() As Byte
        Dim reg As Microsoft.Win32.RegistryKey

        Try
            reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\WPA")

            If reg Is Nothing = False Then
                Dim s() As String
                s = reg.GetSubKeyNames()
                Dim sk As String
                For Each sk In s
                    If sk.ToLower.StartsWith("signinghash") Then
                        c = c + 1
                        If c = Sel Then
                            Dim reg2 As Microsoft.Win32.RegistryKey
                            reg2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\WPA\" & sk)
                            Info = reg2.GetValue("SigningHashData")
                            reg2.Close()
                            reg.Close()
                            GoTo get_first_file_info
                        End If
                    End If
                Next sk
                reg.Close()
            End If

            ' With no matching hash, only Sel 1 continues, with Info empty, so callers looping on
            ' Sel stop at the first gap.
            Info = Nothing

            If Sel <> 1 Then
                Exit Function
            End If

get_first_file_info:

            If Version = 0 Then
                GetBinaryInfo1 = -1
                Exit Function
            End If

            GetBinaryInfo1 = GetBinaryInfo2("DefaultInfo", "Data", data)
            ' A record longer than 164 bytes must be 165 plus an adapter's address length, and its
            ' last bytes must equal that address, checking adapters 1–16. Records of 7–164 bytes
            ' skip this check.
            If (GetBinaryInfo1 <> 0) AndAlso (data.Length > 6) Then
                If (data.Length > (164)) Then
                    For i1 = 1 To 16
                        MUtil.MClass.GetMAC(i1, ba2.Length, ba2)
                        If (ba2(0) = 0) Then
                            Exit Function
                        End If

                        If data.Length = (165 + ba2(0)) Then
                            For c = 1 To ba2(0)
                                If data((164 + c)) <> ba2(c) Then GoTo mac_fail
                            Next c
                            GoTo mac_match
                        End If
mac_fail:
                    Next i1
                    Exit Function
                End If

mac_match:
                ba_append(Info, data)
                GetBinaryInfo1 = -1
                Exit Function
            End If

            ' No usable record exists, so one is built as in Unins, stored, and read back before
            ' it is appended.
            reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
            data = reg.GetValue("DigitalProductId")
            reg.Close()

            Dim r As DateTime
            r = DateTime.Now

            Dim TS As Long
            TS = r.Ticks

            For c = 0 To 5
                data(c) = TS And 255
                TS = TS >> 8
            Next

            MUtil.MClass.GetMAC(1, ba2.Length, ba2)
            If ba2(0) = 0 Then
                ReDim ba2(6)
                ba2(0) = 6
            End If
            len = ba2(0)
            ReDim Preserve ba2(len)
            ba_append(data, ba2)

            PutBinaryInfo2("DefaultInfo", "Data", data)

            GetBinaryInfo1 = GetBinaryInfo2("DefaultInfo", "Data", data)
            If GetBinaryInfo1 <> 0 Then
                ba_append(Info, data)
            End If
        Catch ex As Exception

            GetBinaryInfo1 = 0
        End Try
    End Function

    Private Sub PutStringInfo(ByVal Key1 As String, ByVal Key2 As String, ByVal Info As String)
        Dim reg As Microsoft.Win32.RegistryKey
        reg = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(Key1)
        reg.SetValue(Key2, Info)
        reg.Close()
    End Sub

    ''' <summary>
    ''' Opens the key read-only and returns -1 only when the value exists.
    ''' </summary>
    Private Function GetStringInfo(ByVal Key1 As String, ByVal Key2 As String, ByRef Info As String) As Integer
        Dim reg As Microsoft.Win32.RegistryKey
        reg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Key1, False)
        If (reg Is Nothing) = False Then
            Info = reg.GetValue(Key2)
            reg.Close()
            If Info Is Nothing = False Then
                GetStringInfo = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' One byte of the reflected CRC-16 with polynomial &amp;HA001, processed least significant bit
    ''' first. For c = 1 and accum = 0 it yields &amp;HC0C1.
    ''' </summary>
    Private Function crc_16_1(ByVal c As Byte, ByVal accum As Integer) As Integer
        Dim i, v As Integer

        For i = 0 To 7
            v = (c Xor accum) And 1
            accum = accum >> 1

            If v Then
                accum = (accum Xor &HA001)
            End If

            c = c >> 1
        Next

        crc_16_1 = accum And &HFFFF
    End Function

    ''' <summary>
    ''' CRC-16 starting from 0 over Data(First) to Data(Last) inclusive, walking backward when First
    ''' exceeds Last.
    ''' </summary>
    Private Function crc_16_sub_array(ByVal Data() As Byte, ByVal First As Integer, ByVal Last As Integer) As Integer
        Dim accum, i As Integer

        accum = 0

        If First <= Last Then
            For i = First To Last
                accum = crc_16_1(Data(i), accum)
            Next
        Else
            For i = First To Last Step -1
                accum = crc_16_1(Data(i), accum)
            Next
        End If

        Return accum
    End Function

    ''' <summary>
    ''' XORs each byte with the low byte of accum, then advances accum with crc_16_1 over the plain
    ''' byte. That byte is the input when encoding and the output when decoding. Data is changed in
    ''' place, and the final 16-bit accumulator is returned.
    ''' </summary>
    Private Function EncDec(ByVal accum As Integer, ByVal bDec As Boolean, ByVal Data() As Byte, ByVal DataIndex1 As Integer, ByVal Length As Integer)
        Dim i As Integer
        Dim c As Byte
        Dim i1, i2, i3 As Integer

        i1 = DataIndex1
        i2 = (DataIndex1 + Length - 1)
        i3 = 1
        ' With a negative Length the loop walks backward: starting at n-1 with Length -n, it ends
        ' at index 0.
        If Length < 0 Then
            i2 = (DataIndex1 + Length + 1)
            i3 = -1
        End If

        For i = i1 To i2 Step i3
            c = Data(i)
            Data(i) = ToByte(c Xor accum)
            If bDec Then
                c = ToByte(c Xor accum)
            End If
            accum = crc_16_1(c, accum)
        Next

        EncDec = accum And &HFFFF
    End Function

    ''' <summary>
    ''' Masking to the low 8 bits keeps CByte from overflowing.
    ''' </summary>
    Private Function ToByte(ByVal Num As Integer) As Byte
        ToByte = CByte(Num And &HFF)
    End Function

    ''' <summary>
    ''' Treats a Nothing old as empty, and leaves old unchanged when more is Nothing.
    ''' </summary>
    Private Sub ba_append(ByRef old As Byte(), ByVal more As Byte())
        Dim len_old As Integer
        Dim len_more As Integer
        Dim i As Integer

        If more Is Nothing = False Then
            If Not (old Is Nothing) Then
                len_old = old.Length
            End If
            len_more = more.Length

            ReDim Preserve old(len_old + len_more - 1)
            For i = 0 To len_more - 1
                old(len_old + i) = more(i)
            Next
        End If
    End Sub

End Module
End Namespace
