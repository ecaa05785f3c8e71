''' <summary>
''' Shows a node's identity and which robot motor axes use each of its six motor-channel labels and
''' eight encoder labels. The header labels are filled separately from the channel labels. The reset
''' blanks, recolours and disables every channel and encoder label. Each channel-setter call then
''' appends one entry to the matching labels and enables them. A label that already held text when a
''' new entry arrives turns yellow, so the colour flags a channel given to more than one axis. The
''' reset must run before each round of setter calls; otherwise old entries stay and every reused
''' label turns yellow.
''' </summary>
Public Class NodeGraphic

    ''' <summary>
    ''' Writes the serial, node and model into the header labels, each with its own prefix. The
    ''' integer node number is turned into text by the &amp; operator, so node 3 shows as "Node: 3".
    ''' </summary>
    Public Sub GplSetSerialNumberNode(ByVal SerialNumber As String, ByVal Node As Integer, ByVal Model As String)

        lblSerialNum.Text = "Serial:" & SerialNumber
        lblNode.Text = "Node: " & Node
        lblModel.Text = "Model: " & Model

    End Sub


    ''' <summary>
    ''' Clears text, restores the SystemColors.Info background and disables each channel and encoder
    ''' label. Empty text is what later lets a channel label count as unclaimed. The lblEncoder7 and
    ''' lblEncoder8 captions are not touched here, so they keep their last E5/E7 or E6/E8 value.
    ''' </summary>
    Public Sub GplResetControl()

        lblCh1.Text = ""
        lblCh2.Text = ""
        lblCh3.Text = ""
        lblCh4.Text = ""
        lblCh5.Text = ""
        lblCh6.Text = ""

        lblEnc1.Text = ""
        lblEnc2.Text = ""
        lblEnc3.Text = ""
        lblEnc4.Text = ""
        lblEnc7.Text = ""
        lblEnc8.Text = ""
        lblEnc9.Text = ""
        lblEnc10.Text = ""

        lblCh1.BackColor = SystemColors.Info
        lblCh2.BackColor = SystemColors.Info
        lblCh3.BackColor = SystemColors.Info
        lblCh4.BackColor = SystemColors.Info
        lblCh5.BackColor = SystemColors.Info
        lblCh6.BackColor = SystemColors.Info

        lblEnc1.BackColor = SystemColors.Info
        lblEnc2.BackColor = SystemColors.Info
        lblEnc3.BackColor = SystemColors.Info
        lblEnc4.BackColor = SystemColors.Info
        lblEnc7.BackColor = SystemColors.Info
        lblEnc8.BackColor = SystemColors.Info
        lblEnc9.BackColor = SystemColors.Info
        lblEnc10.BackColor = SystemColors.Info

        lblCh1.Enabled = False
        lblCh2.Enabled = False
        lblCh3.Enabled = False
        lblCh4.Enabled = False
        lblCh5.Enabled = False
        lblCh6.Enabled = False

        lblEnc1.Enabled = False
        lblEnc2.Enabled = False
        lblEnc3.Enabled = False
        lblEnc4.Enabled = False
        lblEnc7.Enabled = False
        lblEnc8.Enabled = False
        lblEnc9.Enabled = False
        lblEnc10.Enabled = False


    End Sub
    ''' <summary>
    ''' Records one axis on its motor-channel label and its encoder label. Motor channels outside 1
    ''' to 6 and encoder numbers outside 1 to 10 are ignored by the Select Case blocks.
    ''' </summary>
    Public Sub GplSetChannel(ByVal RobotNum As Integer, _
                             ByVal AxisNum As Integer, _
                             ByVal MtrChNum As Integer, _
                             ByVal EncChNum As Integer)

        Select Case MtrChNum
            Case 1
                ' Length is used as a Boolean, so any existing text means an earlier call already
                ' claimed this channel and the label is marked yellow before the new entry is
                ' added.
                If lblCh1.Text.Length Then
                    lblCh1.BackColor = Color.Yellow
                End If
                ' Entries are appended, not replaced. For example, after a reset, a call for robot
                ' 1 axis 3 on channel 2 leaves "Rob:1 Mtr:3 " on the normal background. A second
                ' call for robot 1 axis 4 on the same channel turns the label yellow and makes it
                ' "Rob:1 Mtr:3 Rob:1 Mtr:4 ".
                lblCh1.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " "
                lblCh1.Enabled = True
            Case 2
                If lblCh2.Text.Length Then
                    lblCh2.BackColor = Color.Yellow
                End If
                lblCh2.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " "
                lblCh2.Enabled = True
            Case 3
                If lblCh3.Text.Length Then
                    lblCh3.BackColor = Color.Yellow
                End If
                lblCh3.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " "
                lblCh3.Enabled = True
            Case 4
                If lblCh4.Text.Length Then
                    lblCh4.BackColor = Color.Yellow
                End If
                lblCh4.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " "
                lblCh4.Enabled = True
            Case 5
                If lblCh5.Text.Length Then
                    lblCh5.BackColor = Color.Yellow
                End If
                lblCh5.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " "
                lblCh5.Enabled = True
            Case 6
                If lblCh6.Text.Length Then
                    lblCh6.BackColor = Color.Yellow
                End If
                lblCh6.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " "
                lblCh6.Enabled = True
        End Select

        Select Case EncChNum
            Case 1
                If lblEnc1.Text.Length Then
                    lblEnc1.BackColor = Color.Yellow
                End If
                ' The encoder entry repeats the axis number after both "Mtr:" and "Enc:", so axis
                ' 3 on robot 1 reads "Rob:1 Mtr:3 Enc:3 ".
                lblEnc1.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc1.Enabled = True
            Case 2
                If lblEnc2.Text.Length Then
                    lblEnc2.BackColor = Color.Yellow
                End If
                lblEnc2.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc2.Enabled = True
            Case 3
                If lblEnc3.Text.Length Then
                    lblEnc3.BackColor = Color.Yellow
                End If
                lblEnc3.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc3.Enabled = True
            Case 4
                If lblEnc4.Text.Length Then
                    lblEnc4.BackColor = Color.Yellow
                End If
                lblEnc4.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc4.Enabled = True
            ' Encoder inputs 5 and 7 share one label, so a 5 and a 7 in the same round collide and
            ' turn it yellow.
            Case 5, 7
                If lblEnc7.Text.Length Then
                    lblEnc7.BackColor = Color.Yellow
                End If
                lblEnc7.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc7.Enabled = True
                ' The caption beside the shared label shows which of the two inputs was set last,
                ' E7 for 7 and E5 for 5.
                If EncChNum = 7 Then lblEncoder7.Text = "E7" Else lblEncoder7.Text = "E5"
            ' Inputs 6 and 8 share lblEnc8 in the same way, with lblEncoder8 showing E8 or E6.
            Case 6, 8
                If lblEnc8.Text.Length Then
                    lblEnc8.BackColor = Color.Yellow
                End If
                lblEnc8.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc8.Enabled = True
                If EncChNum = 8 Then lblEncoder8.Text = "E8" Else lblEncoder8.Text = "E6"
            Case 9
                If lblEnc9.Text.Length Then
                    lblEnc9.BackColor = Color.Yellow
                End If
                lblEnc9.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc9.Enabled = True
            Case 10
                If lblEnc10.Text.Length Then
                    lblEnc10.BackColor = Color.Yellow
                End If
                lblEnc10.Text &= "Rob:" & RobotNum & " Mtr:" & AxisNum & " Enc:" & AxisNum & " "
                lblEnc10.Enabled = True
        End Select

    End Sub


End Class
