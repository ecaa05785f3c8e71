''' <summary>
''' Calibrates a robot's axes over the GPLCOMM data-ID link: it reads axis counts, encoder types,
''' hard limits and encoder positions from the controller and writes per-axis home offsets back. The
''' constructor builds a RobotCalDef, which picks calibration positions and an operator instruction
''' text from the kinematic value and axis mask, then classifies each axis's encoder and sets the
''' has_*_enc flags. Calibrate relies on that state: it validates indexes and single-turn data,
''' powers down and clears errors on absolute axes when any exist, converts the calibration joint
''' positions to motor units and writes the offsets. RecordOffset instead stores each axis's current
''' encoder position as its home offset. Failures are reported through ErrorMessage, and the shared
''' writeFailed flag collects failed writes across one Calibrate or RecordOffset run.
''' </summary>
Public Class CalRobot

    ''' <summary>
    ''' Encoder classes that choose the calibration formula per axis; GetEncoderType maps raw
    ''' controller values to them, while ENC_TYPE_INCNX is assigned only by the constructor and
    ''' never returned by that mapping.
    ''' </summary>
    Enum EncoderType
        ENC_TYPE_INC = 0
        ENC_TYPE_INCNX = 1
        ENC_TYPE_PA = 2
        ENC_TYPE_ABS = 3
        ENC_TYPE_SERINC = 4
    End Enum

    Const CALPP_REV As String = "Rev 13"
    ''' <summary>
    ''' Encoder-type value that, on the precise branch with kinematic value 10, selects
    ''' GetRCD_PFlexBeta over GetRCD_PFlexProd.
    ''' </summary>
    Const FORCE_FLEX_PILOT1 As Integer = 0
    ''' <summary>
    ''' The PDB_ constants are data IDs passed first to ReadDataId* and WriteDataID; the remaining
    ''' arguments are two unit numbers and an array index, usually the robot number and the 1-based
    ''' axis.
    ''' </summary>
    Const PDB_KINE As Integer = 116
    Const PDB_POWER_STATE As Integer = 230
    Const PDB_POWER As Integer = 241
    Const PDB_NUMAXES As Integer = 2000
    Const PDB_ROBOT_NAME As Integer = 2002
    Const PDB_AXIS_MASK As Integer = 2003
    Const PDB_COUPLING As Integer = 2024
    Const PDB_JNT_TO_MOT As Integer = 2300
    Const PDB_ENCODER_TYPE As Integer = 10027
    Const PDB_ENCODER_SIGN As Integer = 10202
    Const PDB_CNTS_PER_TURN As Integer = 10203
    Const PDB_CUR_ENC_POS As Integer = 12202
    Const PDB_LATCHED_ENC As Integer = 12220
    Const PDB_RAW_INDEX_ENC As Integer = 12225
    Const PDB_PA_ENC_INDEX As Integer = 12240
    Const PDB_SNGL_TURN_DATA As Integer = 12253
    Const PDB_CAL_HOME_OFFSET As Integer = 16120
    Const PDB_PA_CAL_INDEX As Integer = 16241
    Const PDB_PA_CAL_ABS_ENC As Integer = 16242
    Const PDB_SRV_SELECT_AXIS As Integer = 14500
    Const PDB_SRV_SEND_CMD As Integer = 14065
    ''' <summary>
    ''' Command value sent through PDB_SRV_SEND_CMD after an axis is chosen with
    ''' PDB_SRV_SELECT_AXIS; see the comment before the power-down in Calibrate.
    ''' </summary>
    Const SRV_ABS_CLR_MTC_ERR As Integer = 3
    Const PDB_MAX_HARD_LIMIT As Integer = 16075
    Const PDB_MIN_HARD_LIMIT As Integer = 16076

    '* Pseudo-Absolute (PA) encoders use an index to define theta == 0.
    ' * For PseudoAbsTheta=true this is the minimum index required.  See
    ' * Calibrate() for usage
    ' */
    Const PP_THETA_MIN_IDX As Integer = 50

    ' /* Single Turn Rollover tolerance
    '  * If the single turn encoder value is > CntsPerRev-20 or < 20 counts
    '  * then calibration will not be allowed.  This provides a margin of error
    '  * for roll-over of the single turn encoder value.  What we don't want
    '  * to do is offset the the roll-over point.
    '  */
    Const SNG_TURN_RO_TOL As Integer = 20


    ''' <summary>
    ''' Empty after a successful constructor, Calibrate or RecordOffset; callers check its length,
    ''' since failures here do not raise exceptions.
    ''' </summary>
    Public ErrorMessage As String
    ''' <summary>
    ''' Indexed by the 1-based axis number, so element 0 is never filled; up to 12 axes fit.
    ''' </summary>
    Public Enc_Type(12) As EncoderType
    ''' <summary>
    ''' Set by the constructor when at least one axis has that encoder class; has_abs_enc decides
    ''' whether Calibrate powers the robot down.
    ''' </summary>
    Public has_inc_enc As Boolean
    Public has_pa_enc As Boolean
    Public has_abs_enc As Boolean
    Public CalPosDesc As String

    Private rcd As RobotCalDef
    Private SelectedRobot As Integer
    Private rDef As PacManager.RobotDef
    ''' <summary>
    ''' Shared, so common to all instances; Calibrate and RecordOffset reset it before writing and
    ''' test it afterwards.
    ''' </summary>
    Private Shared writeFailed As Boolean

    ''' <summary>
    ''' Calibration definition chosen once per robot in the constructor; CalPos and IgnoreIndex are
    ''' indexed 0-based by axis, unlike Enc_Type.
    ''' </summary>
    Private Class RobotCalDef
        Public ErrorMessage As String
        Public RobotName As String
        Public NumAxes As Integer
        Public CalPos(11) As Double
        Public CalPosDesc As String
        Public PseudoAbsTheta As Boolean
        Public IgnoreIndex(11) As Boolean

        Public Sub New(ByVal RB As Integer, bIsPreciseRobot As Boolean)
            Dim kine As Integer
            Dim axis_mask As Integer

            ErrorMessage = ""
            ' Each read returns 0 when the link is inactive or the read throws, so with no
            ' connection NumAxes and kine are 0 and the non-precise branch yields the message
            ' Kinematic type 0 is not supported.
            NumAxes = ReadDataIdInt(PDB_NUMAXES, RB, 0, 1, 0)
            axis_mask = ReadDataIdInt(PDB_AXIS_MASK, RB, 0, 1, 0)
            ' The kinematic value is read with the robot number as the array index and unit 0,
            ' unlike the per-axis reads around it.
            kine = ReadDataIdInt(PDB_KINE, 0, 0, RB, 0)
            If bIsPreciseRobot Then

                If (kine <> 10) Then
                    GetRCD_PrecisePlace(RB, NumAxes, axis_mask)
                ElseIf (ReadDataIdInt(PDB_ENCODER_TYPE, RB, 0, 1, 0) = FORCE_FLEX_PILOT1) Then
                    GetRCD_PFlexBeta(RB, NumAxes, axis_mask)
                Else
                    GetRCD_PFlexProd(RB, NumAxes, axis_mask)
                End If
            Else
                If (kine = 1 Or kine = 2) Then
                    GetRCD_SchunkModules(RB, NumAxes, axis_mask)
                Else
                    ErrorMessage = "Kinematic type " + CStr(kine) + " is not supported"
                End If
            End If
        End Sub
        Public Sub GetRCD_PrecisePlace(ByVal RB As Integer, ByVal Max_Jt As Integer, ByVal Axis_Mask As Integer)
            Dim j As Integer
            Dim PosStr As String

            RobotName = "PRECISEPLACE"
            ' Bit &H8 of the axis mask enables the zeroed theta position and its instruction line;
            ' only this builder sets PseudoAbsTheta, which Calibrate uses for its theta index
            ' check.
            PseudoAbsTheta = (Axis_Mask And &H8) <> 0

            ' Each axis calibrates at its minimum hard limit, read with the 1-based axis index and
            ' stored 0-based.
            For j = 1 To Max_Jt
                CalPos(j - 1) = ReadDataIdDbl(PDB_MIN_HARD_LIMIT, RB, 0, j, 0)
            Next
            ' With the theta bit set the last axis is overridden to 0 instead of its hard limit;
            ' for example 4 axes with mask &HF give CalPos(3) = 0.
            If PseudoAbsTheta Then
                CalPos(Max_Jt - 1) = 0
            End If

            PosStr = "X-axis pressed against the lower hard stop (closest "
            PosStr = PosStr + "to the AC plug)." + ChrW(13) + ChrW(10)

            PosStr = PosStr + "Y-axis pressed against the lower hard stop (as close "
            PosStr = PosStr + "to X-axis as possible).>" + ChrW(13) + ChrW(10)

            PosStr = PosStr + "Z-axis lifted as high as possible and pressed against "
            PosStr = PosStr + "the hard stop.>" + ChrW(13) + ChrW(10)

            If PseudoAbsTheta Then
                PosStr = PosStr + "Theta axis accurately positioned at its zero "
                PosStr = PosStr + "position with the calibration screw installed.>" + ChrW(13) + ChrW(10)
            End If
            CalPosDesc = PosStr
        End Sub


        Public Sub GetRCD_PFlexBeta(ByVal RB As Integer, ByVal Max_Jt As Integer, ByVal Axis_Mask As Integer)
            Dim PosStr As String

            RobotName = "PRECISEFLEX BETA!!!"
            ' Fixed per-axis choice regardless of Max_Jt: joint 1 at its minimum hard limit, axes
            ' 2 and 3 at their maximum, axis 4 at 0.
            CalPos(0) = ReadDataIdDbl(PDB_MIN_HARD_LIMIT, RB, 0, 1, 0)
            CalPos(1) = ReadDataIdDbl(PDB_MAX_HARD_LIMIT, RB, 0, 2, 0)
            CalPos(2) = ReadDataIdDbl(PDB_MAX_HARD_LIMIT, RB, 0, 3, 0)
            CalPos(3) = 0

            PosStr = "Joint 1 pressed against the lower hard stop (farthest "
            PosStr = PosStr + "counter clockwise position looking from above)." + ChrW(13) + ChrW(10)

            PosStr = PosStr + "Z-axis lifted as high as possible and pressed against "
            PosStr = PosStr + "the hard stop." + ChrW(13) + ChrW(10)

            PosStr = PosStr + "Elbow pressed against the upper hard stop (farthest "
            PosStr = PosStr + "clockwise position looking from above)." + ChrW(13) + ChrW(10)

            ' Only the description depends on the theta bit here; CalPos(3) is 0 either way.
            If (Axis_Mask And &H8) <> 0 Then
                PosStr = PosStr + "Theta axis accurately positioned at its zero "
                PosStr = PosStr + "position." + ChrW(13) + ChrW(10)
            End If

            CalPosDesc = PosStr
        End Sub


        Public Sub GetRCD_PFlexProd(ByVal RB As Integer, ByVal Max_Jt As Integer, ByVal Axis_Mask As Integer)
            Dim RobotNameStr As String
            Dim PosStr As String
            Dim IsPilot1 As Boolean

            ' The robot name is read as text so the model can be told apart by substring.
            RobotNameStr = ReadDataIdString(PDB_ROBOT_NAME, RB, 0, 1, 0)
            ' IndexOf is case-sensitive, so only a name containing pilot but not pilot2 counts as
            ' Pilot 1: pilot1 gives True, pilot2 gives False, and a name with neither is treated
            ' as Pilot 2 or production.
            IsPilot1 = (RobotNameStr.IndexOf("pilot") >= 0) And (RobotNameStr.IndexOf("pilot2") < 0)
            If IsPilot1 Then
                RobotName = "PRECISEFLEX PILOT 1"
            Else
                RobotName = "PRECISEFLEX PILOT 2/ PRODUCTION MODEL"
            End If

            ' Joint 1 and the elbow use fixed angles matching the pin positions described below;
            ' only axis 2 comes from a hard limit.
            CalPos(0) = -90
            CalPos(1) = ReadDataIdDbl(PDB_MAX_HARD_LIMIT, RB, 0, 2, 0)
            If IsPilot1 Then
                CalPos(2) = -90
            Else
                CalPos(2) = -159.85
            End If
            CalPos(3) = 0

            PosStr = "Joint 1 rotated to -90 deg (pointed to the right as you "
            PosStr = PosStr + "look at the facilities panel at the rear of the robot) "
            PosStr = PosStr + "with the calibration pin installed." + ChrW(13) + ChrW(10)

            PosStr = PosStr + "Z-axis lifted as high as possible and pressed against "
            PosStr = PosStr + "the hard stop." + ChrW(13) + ChrW(10)

            ' The elbow angle in the text is built from CalPos(2), so it reads -90 for Pilot 1 and
            ' -159.85 otherwise.
            PosStr = PosStr + "Elbow rotated to " + CStr(CalPos(2)) + " deg "
            PosStr = PosStr + "(pointed back towards you as "
            PosStr = PosStr + "you look at the facilities panel at the rear of the "
            PosStr = PosStr + "robot) pressed against an installed calibration pin." + ChrW(13) + ChrW(10)

            ' Unlike the other builders, the theta line depends on the axis count rather than the
            ' mask: it appears when there are more than 3 axes.
            If Max_Jt > 3 Then
                PosStr = PosStr + "Theta axis accurately positioned at its zero "
                PosStr = PosStr + "position." + ChrW(13) + ChrW(10)
            End If

            CalPosDesc = PosStr
        End Sub


        Public Sub GetRCD_SchunkModules(ByVal RB As Integer, ByVal Max_Jt As Integer, ByVal Axis_Mask As Integer)
            Dim PseudoAbsThetaPresent As Boolean
            Dim PosStr As String
            Dim j As Integer

            RobotName = "SCHUNK MODULES"
            ' Same theta rule as GetRCD_PrecisePlace but kept in a local, so PseudoAbsTheta stays
            ' False for these robots and Calibrate skips its theta index check.
            PseudoAbsThetaPresent = (Axis_Mask And &H8) <> 0
            For j = 1 To Max_Jt
                CalPos(j - 1) = ReadDataIdDbl(PDB_MIN_HARD_LIMIT, RB, 0, j, 0)
            Next
            If PseudoAbsThetaPresent Then
                CalPos(Max_Jt - 1) = 0
            End If

            ' Only axes whose mask bits &H1, &H2 and &H4 are set get a line, so a mask of &H5
            ' yields the X and Z lines only.
            PosStr = ""
            If (Axis_Mask And &H1) <> 0 Then
                PosStr = PosStr + "X-axis pressed against the lower hard stop." + ChrW(13) + ChrW(10)
            End If
            If (Axis_Mask And &H2) <> 0 Then
                PosStr = PosStr + "Y-axis pressed against the lower hard stop." + ChrW(13) + ChrW(10)
            End If
            If (Axis_Mask And &H4) <> 0 Then
                PosStr = PosStr + "Z-axis lifted as high as possible and pressed against "
                PosStr = PosStr + "the hard stop." + ChrW(13) + ChrW(10)
            End If
            If PseudoAbsThetaPresent Then
                PosStr = PosStr + "Theta axis accurately positioned at its zero position." + ChrW(13) + ChrW(10)
            End If
            CalPosDesc = PosStr
        End Sub

    End Class

    ''' <summary>
    ''' If RobotCalDef reports an error, Enc_Type and the encoder flags keep their defaults and
    ''' ErrorMessage carries the reason.
    ''' </summary>
    Public Sub New(ByVal robotNumber As Integer)
        Dim j As Integer


        SelectedRobot = robotNumber
        ' The False argument selects the branch that accepts only kinematic values 1 and 2.
        rcd = New RobotCalDef(SelectedRobot, False)
        If rcd.ErrorMessage.Length > 0 Then
            ErrorMessage = rcd.ErrorMessage
        Else
            CalPosDesc = rcd.CalPosDesc
            For j = 1 To rcd.NumAxes
                ' The encoder type is read with the 1-based axis as array index and stored at that
                ' same index.
                Enc_Type(j) = GetEncoderType(ReadDataIdInt(PDB_ENCODER_TYPE, SelectedRobot, 0, j, 0))
                Select Case Enc_Type(j)
                    Case EncoderType.ENC_TYPE_INC
                        ' An incremental axis whose IgnoreIndex entry is set becomes
                        ' ENC_TYPE_INCNX, so Calibrate skips its index check and computes its
                        ' offset with the Case Else formula.
                        If Not (rcd.IgnoreIndex(j - 1)) Then
                            has_inc_enc = True
                        Else
                            Enc_Type(j) = EncoderType.ENC_TYPE_INCNX
                        End If
                    Case EncoderType.ENC_TYPE_PA
                        has_pa_enc = True
                    Case EncoderType.ENC_TYPE_ABS
                        has_abs_enc = True
                    Case Else
                End Select
            Next
            ErrorMessage = ""
        End If
    End Sub

    ''' <summary>
    ''' Raw value 0 maps to incremental, 10 and 11 to pseudo-absolute, 41 and 46 to serial
    ''' incremental, and every other value, negatives included, to absolute.
    ''' </summary>
    Public Shared Function GetEncoderType(ByVal rawType As Integer) As EncoderType
        Select Case rawType
            Case 0
                GetEncoderType = EncoderType.ENC_TYPE_INC
            Case 10, 11
                GetEncoderType = EncoderType.ENC_TYPE_PA
            Case 41, 46
                GetEncoderType = EncoderType.ENC_TYPE_SERINC
            Case Else
                GetEncoderType = EncoderType.ENC_TYPE_ABS
        End Select
    End Function

    ''' <summary>
    ''' All checks run before the first write, so a failed check leaves the controller unchanged;
    ''' with zero_axes False only the absolute-encoder power-down and error clearing run.
    ''' </summary>
    Public Sub Calibrate(ByVal zero_axes As Boolean)
        Dim max_jt As Integer
        Dim jt As Integer
        Dim jointPos(11) As Double
        Dim encPos(12) As Double
        Dim methodDesc(2) As String
        Dim encCntsPerRev As Double
        Dim encSnglTurn As Double
        Dim errMsg As String
        Dim poll As Integer
        Dim powerState As Integer

        ErrorMessage = ""
        max_jt = rcd.NumAxes
        writeFailed = False

        ' A raw index reading of 0 on an incremental or pseudo-absolute axis is treated as no
        ' valid index, which stops calibration before anything is written.
        If zero_axes Then
            For jt = 1 To max_jt
                If (Enc_Type(jt) = EncoderType.ENC_TYPE_INC) Or (Enc_Type(jt) = EncoderType.ENC_TYPE_PA) Then
                    If ReadDataIdInt(PDB_RAW_INDEX_ENC, SelectedRobot, 0, jt, 0) = 0 Then
                        ErrorMessage = "No Valid index found, axis " + CStr(jt)
                        Exit Sub
                    End If
                End If
            Next
        End If


        If zero_axes And rcd.PseudoAbsTheta Then
            ' The theta axis is taken to be the last axis; its PA index must reach
            ' PP_THETA_MIN_IDX, so a reading of 49 fails and 50 passes.
            If ReadDataIdInt(PDB_PA_ENC_INDEX, SelectedRobot, 0, max_jt, 0) < PP_THETA_MIN_IDX Then
                errMsg = "The Theta encoder disk is not properly rotated. "
                errMsg += "The disk must be rotated such that the index "
                errMsg += "pattern from the negative hardstop to the axis "
                errMsg += "center position is continuous.>"
                ErrorMessage = errMsg
                Exit Sub
            End If
        End If

        If zero_axes Then
            For jt = 1 To max_jt
                If (Enc_Type(jt) = EncoderType.ENC_TYPE_ABS) Or (Enc_Type(jt) = EncoderType.ENC_TYPE_SERINC) Then
                    ' Absolute values make the window check independent of sign; with 4096 counts
                    ' per turn, readings 20 to 4076 pass while 19 or 4077 stop calibration.
                    encCntsPerRev = System.Math.Abs(ReadDataIdInt(PDB_CNTS_PER_TURN, SelectedRobot, 0, jt, 0))
                    encSnglTurn = System.Math.Abs(ReadDataIdInt(PDB_SNGL_TURN_DATA, SelectedRobot, 0, jt, 0))

                    If (encSnglTurn < SNG_TURN_RO_TOL) Or (encSnglTurn > (encCntsPerRev - SNG_TURN_RO_TOL)) Then
                        ErrorMessage = "Too close to single turn roll-over, axis " + CStr(jt)
                        Exit Sub
                    End If
                End If
            Next
        End If
        ' /*  After setting the Calibration Positions, we want him back in Automode
        '  *  so the motors can find home.  The SRV command SRV_ABS_CLR_MTC_ERR
        '  *  takes him into Automode and Clears any motor error bits.  It also
        '  *  zeros the value of the Encoder Index pulse (uInput->turnOfst). */

        If has_abs_enc Then
            ' The power write and the later power-state read use fixed unit and index values
            ' rather than SelectedRobot.
            WriteDataID(PDB_POWER, 0, 0, 1, "0")
            poll = 1
            ' Polls up to 10 times, one second apart. A power state of 5 to 7 counts as down. poll
            ' passes 10 only if no poll matched.
            While poll <= 10
                System.Threading.Thread.Sleep(1000)
                powerState = ReadDataIdInt(PDB_POWER_STATE, 0, 1, 0, 0)
                If (powerState < 8) And (powerState >= 5) Then
                    Exit While
                End If
                poll = poll + 1
            End While
            If poll > 10 Then
                ErrorMessage = "Timeout disabling robot power"
                Exit Sub
            End If
            ' One further second of waiting after the power state is reached, before the first
            ' servo command.
            System.Threading.Thread.Sleep(1000)

            For jt = 1 To max_jt
                If Enc_Type(jt) = EncoderType.ENC_TYPE_ABS Then

                    ' Selection first, then the command, and only for absolute axes; serial
                    ' incremental axes are checked for roll-over above but receive no command
                    ' here.
                    WriteDataID(PDB_SRV_SELECT_AXIS, SelectedRobot, 0, 0, CStr(jt))
                    WriteDataID(PDB_SRV_SEND_CMD, SelectedRobot, 0, 0, CStr(SRV_ABS_CLR_MTC_ERR))

                    ' Eleven seconds per absolute axis, so a robot with two such axes spends at
                    ' least 22 seconds in this loop.
                    System.Threading.Thread.Sleep(11000)
                End If
            Next
        End If

        '* In the indexer OFFSET register are stored the index into the
        '* axis-to-motor encoder-to-axis matrix, the axis-to-motor factor,
        '* and the motor encoder value of the point at which the absolute
        '* encoder position is known.  */

        If zero_axes Then

            ' After this call jointPos holds motor units for each 0-based axis; JointToMotor
            ' reports only an unsupported coupling through ErrorMessage.
            JointToMotor(SelectedRobot, max_jt, rcd.CalPos, jointPos, ErrorMessage)
            If ErrorMessage.Length > 0 Then
                Exit Sub
            End If

            ' encPos is 1-based while jointPos is 0-based. Example for an incremental axis: motor
            ' position 1000, latched index 500 and current encoder 800 give 1000 + 500 - 800 =
            ' 700.
            For jt = 1 To max_jt
                Select Case Enc_Type(jt)
                    Case EncoderType.ENC_TYPE_INC, EncoderType.ENC_TYPE_PA
                        ' // FALL THROUGH
                        encPos(jt) = jointPos(jt - 1) + ReadDataIdDbl(PDB_LATCHED_ENC, SelectedRobot, 0, jt, 0) - ReadDataIdDbl(PDB_CUR_ENC_POS, SelectedRobot, 0, jt, 0)
                    ' Absolute and serial incremental axes subtract the signed single-turn
                    ' reading: motor position 1000, single-turn 300 and sign -1 give 1000 + 300 =
                    ' 1300.
                    Case EncoderType.ENC_TYPE_ABS, EncoderType.ENC_TYPE_SERINC
                        encPos(jt) = jointPos(jt - 1) - ReadDataIdDbl(PDB_SNGL_TURN_DATA, SelectedRobot, 0, jt, 0) * ReadDataIdInt(PDB_ENCODER_SIGN, SelectedRobot, 0, jt, 0)
                    ' Remaining types, such as ENC_TYPE_INCNX, are referenced to the current
                    ' encoder position directly.
                    Case Else
                        encPos(jt) = jointPos(jt - 1) - ReadDataIdDbl(PDB_CUR_ENC_POS, SelectedRobot, 0, jt, 0)
                End Select
                ' Pseudo-absolute axes store the current PA index together with the computed value
                ' under their own data IDs; every other axis gets a home offset.
                If (Enc_Type(jt) = EncoderType.ENC_TYPE_PA) Then
                    WriteDataID(PDB_PA_CAL_INDEX, SelectedRobot, 0, jt, CStr(ReadDataIdInt(PDB_PA_ENC_INDEX, SelectedRobot, 0, jt, 0)))
                    WriteDataID(PDB_PA_CAL_ABS_ENC, SelectedRobot, 0, jt, CStr(encPos(jt)))
                Else
                    WriteDataID(PDB_CAL_HOME_OFFSET, SelectedRobot, 0, jt, CStr(encPos(jt)))
                End If
            Next
        End If

        ' Reached even when zero_axes is False, so failed power or servo writes are reported as
        ' well.
        If writeFailed Then
            ErrorMessage = "Failed to write calibration data to the controller"
        End If

    End Sub
   
    ''' <summary>
    ''' Takes each axis's current encoder position as its home offset, with no conversion and no
    ''' checks.
    ''' </summary>
    Public Sub RecordOffset()
        Dim max_jt As Integer
        Dim jt As Integer
        Dim position As Double
        Dim offsetPos As Double

        ErrorMessage = ""
        max_jt = rcd.NumAxes
        writeFailed = False

        ' Axes are handled in turn; a failed write does not stop the loop, it only sets
        ' writeFailed.
        For jt = 1 To max_jt
            position = ReadDataIdDbl(PDB_CUR_ENC_POS, SelectedRobot, 0, jt, 0)
            offsetPos = ReadDataIdDbl(PDB_CAL_HOME_OFFSET, SelectedRobot, 0, jt, 0)
            WriteDataID(PDB_CAL_HOME_OFFSET, SelectedRobot, 0, jt, CStr(position))
        Next
        If writeFailed Then
            ErrorMessage = "Failed to write calibration data to the controller"
        End If
    End Sub

    ''' <summary>
    ''' Multiplies each joint value by its PDB_JNT_TO_MOT factor, e.g. factor 100 and -90 give
    ''' -9000. The coupling value must be at least the axis count; coupling 3 with 4 axes fails and
    ''' leaves encPos unchanged.
    ''' </summary>
    Private Shared Sub JointToMotor(ByVal robotNum As Integer, ByVal max_jt As Integer, ByVal jointPos() As Double, ByRef encPos() As Double, ByRef errMsg As String)
        Dim i As Integer
        Dim coupling As Integer
        Dim factor As Double

        coupling = ReadDataIdInt(PDB_COUPLING, robotNum, 0, 1, 0)

        If coupling < max_jt Then
            errMsg = "Axis coupling type not supported,"
            Return
        End If

        For i = 1 To max_jt
            factor = ReadDataIdDbl(PDB_JNT_TO_MOT, robotNum, 0, i, 0)
            encPos(i - 1) = factor * jointPos(i - 1)
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when the link is inactive. An exception from the put is caught and noted in
    ''' writeFailed.
    ''' </summary>
    Private Shared Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        Dim Dat As TcpGplEdit.Communications.DataIDObj

        If GPLCOMM.IsActive = True Then
            Try
                Dat = New TcpGplEdit.Communications.DataIDObj
                Dat.objDataID = DataID
                Dat.objDataUnit1 = Unit1
                Dat.objDataUnit2 = Unit2
                Dat.objArrayIdx = ArrayIdx
                Dat.objDataValue = Value
                ' Failures surface only through writeFailed, so the caller cannot tell which data
                ' ID failed to write.
                GPLCOMM.DataIdPut(Dat)
            Catch ex As Exception
                writeFailed = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the text "0" with Stt = -999 if the get throws; with the link inactive it returns
    ''' "0" and leaves Stt untouched.
    ''' </summary>
    Private Shared Function ReadDataIdString(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As String
        Dim Dat As TcpGplEdit.Communications.DataIDObj

        If Not GPLCOMM.IsActive Then
            Return ("0")
        End If
        Try
            Dat = New TcpGplEdit.Communications.DataIDObj
            Dat.objDataID = DataID
            Dat.objDataUnit1 = Unit1
            Dat.objDataUnit2 = Unit2
            Dat.objArrayIdx = ArrayIdx
            GPLCOMM.DataIdGet(Dat)
            Stt = 0
            Return (Dat.objDataValue)
        Catch ex As Exception
            Stt = -999
            Return ("0")
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as ReadDataIdString; the CInt conversion sits inside the Try, so a non-numeric
    ''' value also yields 0 and -999.
    ''' </summary>
    Private Shared Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        Dim Dat As TcpGplEdit.Communications.DataIDObj

        If Not GPLCOMM.IsActive Then
            Return (0)
        End If
        Try
            Dat = New TcpGplEdit.Communications.DataIDObj
            Dat.objDataID = DataID
            Dat.objDataUnit1 = Unit1
            Dat.objDataUnit2 = Unit2
            Dat.objArrayIdx = ArrayIdx
            GPLCOMM.DataIdGet(Dat)
            Stt = 0
            ' CInt rounds to the nearest integer with halves going to even, so 2.5 becomes 2 and
            ' 3.5 becomes 4.
            Return (CInt(Dat.objDataValue))
        Catch ex As Exception
            Stt = -999
            Return (0)
        End Try
    End Function

    ''' <summary>
    ''' Like ReadDataIdInt but converting with CDbl, so fractional hard limits and encoder positions
    ''' are kept.
    ''' </summary>
    Private Shared Function ReadDataIdDbl(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Double
        Dim Dat As TcpGplEdit.Communications.DataIDObj

        If Not GPLCOMM.IsActive Then
            Return (0)
        End If
        Try
            Dat = New TcpGplEdit.Communications.DataIDObj
            Dat.objDataID = DataID
            Dat.objDataUnit1 = Unit1
            Dat.objDataUnit2 = Unit2
            Dat.objArrayIdx = ArrayIdx
            GPLCOMM.DataIdGet(Dat)
            Stt = 0
            Return (CDbl(Dat.objDataValue))
        Catch ex As Exception
            Stt = -999
            Return (0)
        End Try
    End Function

End Class
