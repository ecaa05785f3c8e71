' Turns the editor's motion frames, locations, profiles and variables into the source text of a
' module, using the name the caller passes, and returns that text as one string. First it cuts
' each item's name back to the part before any "(", and this changes the stored definitions
' themselves. Then it writes Public declarations for each kind of item, followed by an Init sub
' that assigns every value. Inside Init, each item is wrapped in a pair of tagged comment lines
' that hold its kind, its name and, for arrays, the upper bound. Items come out in the order their
' collections hold them.
Option Explicit On
Imports System.Collections
Imports System.Windows.Forms
Imports ActiproSoftware.Shared.UI
Imports ActiproSoftware.Shared.Windows
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.Shared
Imports DiscoverPrecise
Imports GDS


Partial Public Class GplMotionObjectEdit
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the text by plain string concatenation. The only lasting effect on the control's data
    ''' is the name trimming below.
    ''' </summary>
    Private Function EncodeOutput(ByVal moduleName As String) As String
        Dim strLocationName As String
        Dim i As Integer
        Dim strIndex As String
        ' Numbers are written with "." as the decimal point on every system, since "," separates
        ' the arguments.
        Dim inv As IFormatProvider = Globalization.CultureInfo.InvariantCulture

        Dim strEncoded As String = ""
        ' The header lines are comments: a notice, then the current local date and time in the
        ' system's default format.
        strEncoded = "'GPL Generated Code.  Please do not manually edit" & vbCrLf
        strEncoded &= "'Created: " & Now() & vbCrLf
        strEncoded &= "'" & vbCrLf
        strEncoded &= "Module " & moduleName & vbCrLf

        Dim strArray() As String

        'First strip down all of the names to their lowest common denominator
        For Each Frame As MotionFrameDefinition In MotionFrames
            ' Splitting on "(" keeps the part before the first bracket, so "Pallet(3)" becomes
            ' "Pallet". A name with no bracket yields a one-element array and is left as it is.
            ' FrameName is rewritten on the stored definition, so later reads see the trimmed
            ' name.
            strArray = Frame.FrameName.Split(New [Char]() {"("c})
            If strArray.Length > 1 Then
                Frame.FrameName = strArray(0)
            End If
        Next

        ' Profiles, locations and variables are trimmed the same way; for variables the part that
        ' is cut is BaseName.
        For Each prof As MotionProfileDefinition In MotionProfiles
            strArray = prof.ProfileName.Split(New [Char]() {"("c})
            If strArray.Length > 1 Then
                prof.ProfileName = strArray(0)
            End If
        Next

        For Each loc As MotionLocationDefinition In MotionLocations
            strArray = loc.LocationName.Split(New [Char]() {"("c})
            If strArray.Length > 1 Then
                loc.LocationName = strArray(0)
            End If
        Next

        For Each var As MotionVariableDefinition In MotionVariables
            strArray = var.BaseName.Split(New [Char]() {"("c})
            If strArray.Length > 1 Then
                var.BaseName = strArray(0)
            End If
        Next

        ' strName holds the last array name declared. A run of adjacent entries that share a name,
        ' such as A(0) and A(1) with Arraydepth 1, yields a single "Public A(1) As RefFrame". The
        ' same name appearing again after a different one is declared again. Arraydepth is written
        ' as the upper bound, not as a count.
        Dim strName As String = ""
        For Each Frame As MotionFrameDefinition In MotionFrames
            If Frame.Arraydepth > 0 Then
                If strName <> Frame.FrameName Then
                    strName = Frame.FrameName
                    strEncoded &= "  Public " & Frame.FrameName & "(" & Frame.Arraydepth & ") As RefFrame" & vbCrLf
                End If
            Else
                ' An entry with Arraydepth 0 is treated as a scalar and is declared every time it
                ' occurs.
                strEncoded &= "  Public " & Frame.FrameName & " as RefFrame" & vbCrLf
            End If
        Next

        ' Locations and profiles follow the same run-based declaration rule as frames.
        strName = ""
        For Each MLoc As MotionLocationDefinition In MotionLocations
            If MLoc.Arraydepth > 0 Then
                If strName <> MLoc.LocationName Then
                    strName = MLoc.LocationName
                    strEncoded &= "  Public " & MLoc.LocationName & "(" & MLoc.Arraydepth & ") As Location" & vbCrLf
                End If
            Else
                strEncoded &= "  Public " & MLoc.LocationName & " As Location" & vbCrLf
            End If
        Next

        strName = ""
        For Each MProf As MotionProfileDefinition In MotionProfiles
            If MProf.Arraydepth > 0 Then
                If strName <> MProf.ProfileName Then
                    strName = MProf.ProfileName
                    strEncoded &= "  Public " & MProf.ProfileName & "(" & MProf.Arraydepth & ") As Profile" & vbCrLf
                End If
            Else
                strEncoded &= "  Public " & MProf.ProfileName & " As Profile" & vbCrLf
            End If
        Next

        ' Variables use IsArray, not Arraydepth, to choose the array form, and each entry is
        ' declared with no name check. A variable type outside the four cases is written with the
        ' type name "Unknown".
        For Each MVar As MotionVariableDefinition In MotionVariables
            Dim strDataType As String
            Select Case MVar.VariableType
                Case varType.DoubleVariable
                    strDataType = "Double"
                Case varType.IntegerVariable
                    strDataType = "Integer"
                Case varType.SingleVariable
                    strDataType = "Single"
                Case varType.StringVariable
                    strDataType = "String"
                Case Else
                    strDataType = "Unknown"
            End Select
            If MVar.IsArray Then
                strEncoded &= "  Public " & MVar.BaseName & "(" & MVar.Arraydepth & ") As " & strDataType & vbCrLf
            Else
                strEncoded &= "  Public " & MVar.BaseName & " As " & strDataType & vbCrLf
            End If
        Next
        strEncoded &= vbCrLf

        ' Everything from here to End Sub is the body of Init, which gives each declared item its
        ' value. Variables come first, then frames, then locations, then profiles.
        strEncoded &= "  Public Sub Init" & vbCrLf

        Dim strValue As String = ""
        For Each MVar As MotionVariableDefinition In MotionVariables

            Dim strDataType As String
            Select Case MVar.VariableType
                Case varType.DoubleVariable
                    strDataType = "Double"
                Case varType.IntegerVariable
                    strDataType = "Integer"
                Case varType.SingleVariable
                    strDataType = "Single"
                Case varType.StringVariable
                    strDataType = "String"
                Case Else
                    strDataType = "Unknown"
            End Select

            ' For an array Integer variable Counts with Arraydepth 2, the opening tag reads
            ' "'<IntegerVariable>Counts,2". A scalar's tag carries only the name.
            strEncoded &= "    '<" & strDataType & "Variable>" & MVar.BaseName
            If MVar.IsArray Then
                strEncoded &= "," & MVar.Arraydepth
            End If
            strEncoded &= vbCrLf

            If MVar.IsArray = False Then
                ' A scalar takes its value from slot 0 of Value. String values are wrapped in
                ' double quotes so they become literals; other types are written as their stored
                ' text.
                strValue = MVar.Value(0)
                If MVar.VariableType = varType.StringVariable Then
                    strValue = """" & strValue & """"
                End If
                strEncoded &= "    " & MVar.BaseName & " = " & strValue & vbCrLf
            Else
                ' The loop includes Arraydepth itself, so a depth of 2 writes indices 0, 1 and 2,
                ' which matches the three elements a declaration x(2) holds. Value must therefore
                ' have at least Arraydepth + 1 entries.
                For i = 0 To MVar.Arraydepth
                    strValue = MVar.Value(i)
                    If MVar.VariableType = varType.StringVariable Then
                        strValue = """" & strValue & """"
                    End If
                    strEncoded &= "    " & MVar.BaseName & "(" & i & ") = " & strValue & vbCrLf
                Next
            End If
            strEncoded &= "    '</" & strDataType & "Variable>" & vbCrLf & vbCrLf
        Next

        ' strName is reset so each new frame name starts its own run. The element index written
        ' into the code comes from each definition's ArrayIndex.
        strName = ""
        Dim nIndex As Integer = 0
        For Each Frame As MotionFrameDefinition In MotionFrames
            If strName <> Frame.FrameName Then
                nIndex = 0
                strName = Frame.FrameName
            End If
            ' An array frame is addressed as Name(ArrayIndex) in its assignments, for example
            ' Pallet(2), while its opening tag carries the declared upper bound instead.
            If Frame.Arraydepth > 0 Then
                strLocationName = Frame.FrameName & "(" & Frame.ArrayIndex & ")"
            Else
                strLocationName = Frame.FrameName
            End If

            If Frame.Arraydepth > 0 Then
                strEncoded &= "    '<MotionFrame>" & Frame.FrameName & "," & Frame.Arraydepth & vbCrLf
            Else
                strEncoded &= "    '<MotionFrame>" & Frame.FrameName & vbCrLf
            End If
            strEncoded &= "    " & strLocationName & " = New RefFrame" & vbCrLf
            ' The frame type is written as the integer value of its enum.
            strEncoded &= "    " & strLocationName & ".Type = " & CInt(Frame.FrameType).ToString & vbCrLf

            ' Text and the parent RefFrame are written only when they are non-empty. RefFrame is
            ' emitted unquoted, as an identifier rather than a string literal.
            If Frame.Text.Length > 0 Then
                strEncoded &= "    " & strLocationName & ".Text = """ & Frame.Text & """" & vbCrLf
            End If
            If Frame.RefFrame.Length > 0 Then
                strEncoded &= "    " & strLocationName & ".Loc.RefFrame = " & Frame.RefFrame & vbCrLf
            End If
            ' Only pallet frames get this block. Slots 1, 2 and 3 of PalletIndex, PalletMaxIndex
            ' and PalletPitch hold row, column and layer, in that order.
            If Frame.FrameType = FrameType.PalletFrame Then
                'pallet frame
                strEncoded &= "    " & strLocationName & ".PalletIndex(1) = " & Frame.PalletIndexRow.ToString & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletIndex(2) = " & Frame.PalletIndexColumn.ToString & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletIndex(3) = " & Frame.PalletIndexLayer.ToString & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletMaxIndex(1) = " & Frame.PalletMaxRows.ToString & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletMaxIndex(2) = " & Frame.PalletMaxColumns.ToString & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletMaxIndex(3) = " & Frame.PalletMaxLayers.ToString & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletPitch(1) = " & Frame.PalletPitchRow.ToString(inv) & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletPitch(2) = " & Frame.PalletPitchColumn.ToString(inv) & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletPitch(3) = " & Frame.PalletPitchLayer.ToString(inv) & vbCrLf
                strEncoded &= "    " & strLocationName & ".PalletOrder = " & CInt(Frame.PalletOrder).ToString & vbCrLf
            End If
            ' The six pose values go out in X, Y, Z, Yaw, Pitch, Roll order with invariant
            ' formatting. So 1.5 is written as 1.5 even on a system that uses a decimal comma.
            strEncoded &= "    " & strLocationName & ".Loc.XYZ(" & Frame.X.ToString(inv) & "," & Frame.Y.ToString(inv) & "," & Frame.Z.ToString(inv) & "," & Frame.Yaw.ToString(inv) & "," & Frame.Pitch.ToString(inv) & "," & Frame.Roll.ToString(inv) & ")" & vbCrLf
            strEncoded &= "    '</MotionFrame>" & vbCrLf & vbCrLf
            If Frame.Arraydepth > 0 Then
                nIndex += 1
            End If
        Next

        strName = ""
        nIndex = 0
        For Each MLoc As MotionLocationDefinition In MotionLocations
            ' Locations repeat the frame pattern: a run per name, with Name(ArrayIndex) as the
            ' target of each assignment.
            If strName <> MLoc.LocationName Then
                nIndex = 0
                strName = MLoc.LocationName
            End If

            If MLoc.Arraydepth > 0 Then
                strIndex = MLoc.LocationName & "(" & MLoc.ArrayIndex & ")"
            Else
                strIndex = MLoc.LocationName
            End If

            If MLoc.Arraydepth > 0 Then
                strEncoded &= "    '<MotionLocation>" & MLoc.LocationName & "," & MLoc.Arraydepth & vbCrLf
            Else
                ' For a scalar location, strIndex is just the bare name, so the tag holds only the
                ' name.
                strEncoded &= "    '<MotionLocation>" & strIndex & vbCrLf
            End If
            strEncoded &= "    " & strIndex & " = New Location " & vbCrLf

            If MLoc.Text.Length > 0 Then
                strEncoded &= "    " & strIndex & ".Text = """ & MLoc.Text & """" & vbCrLf
            End If

            ' Angle locations are written with Type 1 and twelve joint values in a single Angles
            ' call. Every other location type gets Type 0 and a six-value XYZ pose.
            If MLoc.Type = LocationType.Angles Then
                strEncoded &= "    " & strIndex & ".Type = 1" & vbCrLf
                strEncoded &= "    " & strIndex & ".Angles(" & MLoc.Angle01.ToString(inv) & "," & MLoc.Angle02.ToString(inv) & "," & MLoc.Angle03.ToString(inv) & "," & MLoc.Angle04.ToString(inv) & "," & MLoc.Angle05.ToString(inv) & "," & MLoc.Angle06.ToString(inv) & "," & MLoc.Angle07.ToString(inv) & "," & MLoc.Angle08.ToString(inv) & "," & MLoc.Angle09.ToString(inv) & "," & MLoc.Angle10.ToString(inv) & "," & MLoc.Angle11.ToString(inv) & "," & MLoc.Angle12.ToString(inv) & ")" & vbCrLf
            Else
                strEncoded &= "    " & strIndex & ".Type = 0" & vbCrLf
                strEncoded &= "    " & strIndex & ".XYZ(" & MLoc.X.ToString(inv) & "," & MLoc.Y.ToString(inv) & "," & MLoc.Z.ToString(inv) & "," & MLoc.Yaw.ToString(inv) & "," & MLoc.Pitch.ToString(inv) & "," & MLoc.Roll.ToString(inv) & ")" & vbCrLf
            End If
            strEncoded &= "    " & strIndex & ".ZWorld = " & MLoc.ZWorld.ToString & vbCrLf
            strEncoded &= "    " & strIndex & ".ZClearance = " & MLoc.ZClearance.ToString(inv) & vbCrLf
            ' Pos and PosWrtRef are optional. PosWrtRef names another item and copies that item's
            ' PosWrtRef, giving a line such as "Place.PosWrtRef = Pick.PosWrtRef".
            If MLoc.Pos.Length > 0 Then
                strEncoded &= "    " & strIndex & ".Pos = " & MLoc.Pos.ToString & vbCrLf
            End If
            If MLoc.PosWrtRef.Length > 0 Then
                strEncoded &= "    " & strIndex & ".PosWrtRef = " & MLoc.PosWrtRef & ".PosWrtRef" & vbCrLf
            End If

            If MLoc.RefFrame.Length > 0 Then
                strEncoded &= "    " & strIndex & ".RefFrame = " & MLoc.RefFrame & vbCrLf
            End If
            ' Config is written for every location, whether or not it was set.
            strEncoded &= "    " & strIndex & ".Config = " & MLoc.Config.ToString & vbCrLf

            strEncoded &= "    '</MotionLocation>" & vbCrLf & vbCrLf
            If MLoc.Arraydepth > 0 Then
                nIndex += 1
            End If
        Next

        strName = ""
        nIndex = 0
        ' Profiles mirror the location rules. Array entries use ProfileName(ArrayIndex), the
        ' opening tag carries the upper bound, and Text is written only when it is non-empty.
        For Each MProf As MotionProfileDefinition In MotionProfiles
            If strName <> MProf.ProfileName Then
                nIndex = 0
                strName = MProf.ProfileName
            End If

            If MProf.Arraydepth > 0 Then
                strLocationName = MProf.ProfileName & "(" & MProf.ArrayIndex & ")"
            Else
                strLocationName = MProf.ProfileName
            End If

            If MProf.Arraydepth > 0 Then
                strEncoded &= "    '<MotionProfile>" & MProf.ProfileName & "," & MProf.Arraydepth & vbCrLf
            Else
                strEncoded &= "    '<MotionProfile>" & strLocationName & vbCrLf
            End If
            strEncoded &= "    " & strLocationName & " = New Profile" & vbCrLf

            If MProf.Text.Length > 0 Then
                strEncoded &= "    " & strLocationName & ".Text = """ & MProf.Text & """" & vbCrLf
            End If
            strEncoded &= "    " & strLocationName & ".Speed = " & MProf.Speed.ToString & vbCrLf
            strEncoded &= "    " & strLocationName & ".Speed2 = " & MProf.Speed2.ToString & vbCrLf
            strEncoded &= "    " & strLocationName & ".Accel = " & MProf.Accel.ToString & vbCrLf
            strEncoded &= "    " & strLocationName & ".Decel = " & MProf.Decel.ToString & vbCrLf
            ' The ramp values and InRange go through invariant formatting, while Speed, Speed2,
            ' Accel, Decel and Straight use their default ToString.
            strEncoded &= "    " & strLocationName & ".AccelRamp = " & MProf.AccelRamp.ToString(inv) & vbCrLf
            strEncoded &= "    " & strLocationName & ".DecelRamp = " & MProf.DecelRamp.ToString(inv) & vbCrLf
            strEncoded &= "    " & strLocationName & ".Straight = " & MProf.Straight.ToString & vbCrLf
            strEncoded &= "    " & strLocationName & ".InRange = " & MProf.InRange.ToString(inv) & vbCrLf
            strEncoded &= "    '</MotionProfile>" & vbCrLf & vbCrLf
            If MProf.Arraydepth > 0 Then
                nIndex += 1
            End If
        Next

        ' Init and the module are closed last, so the returned string ends with a line break after
        ' End Module.
        strEncoded &= "  End Sub " & vbCrLf

        strEncoded &= "End Module " & vbCrLf

        Return strEncoded
    End Function

End Class
