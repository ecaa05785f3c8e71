' Turns a tagged text response into the control's shared motion-object lists and shows those lists
' as a tree. GetObjectBlocks finds each block between paired start and end tags, hands its text to
' the matching decoder, and appends the result to MotionLocations, MotionProfiles, MotionFrames or
' MotionVariables. The location, profile and variable decoders read the first line of a block as
' the object name with an optional ",depth", and each later line as one member or element
' assignment. InitTreeView reads those same lists, so the tree matches a response only after
' GetObjectBlocks has filled them.
Imports System.Text.RegularExpressions


Partial Public Class GplMotionObjectEdit
    Inherits System.Windows.Forms.UserControl


#Region "Class Level Variables"

#End Region

    ''' <summary>
    ''' Rebuilds the whole tree with four roots in a fixed order: locations, profiles, frames,
    ''' variables. Locations, profiles and frames get one child per distinct name, while variables
    ''' get one child per list entry. Each node's Tag holds an ObjectType value that marks it as a
    ''' root, an item or an array element.
    ''' </summary>
    Private Sub InitTreeView()

        Dim pdef As MotionLocationDefinition
        Dim fdef As MotionFrameDefinition
        Dim pProfileDefinition As MotionProfileDefinition
        Dim vdef As MotionVariableDefinition
        Dim strLocName As String
        Dim i As Integer

        tvObjects.Nodes.Clear()
        ' Sorting must come first, because the name-change tests below only merge adjacent
        ' entries. If the lists were unsorted, a name split into two runs would get two nodes.
        MotionLocations.Sort()
        MotionProfiles.Sort()
        MotionFrames.Sort()
        MotionVariables.Sort()

        Dim TreeNode0 As New System.Windows.Forms.TreeNode()

        'adding root node: Motion Locations
        TreeNode0.Tag = ObjectType.MotionLocationRoot
        TreeNode0.SelectedImageIndex = 0
        TreeNode0.ImageIndex = 0
        TreeNode0.Text = "Motion Location"
        tvObjects.Nodes.Add(TreeNode0)

        ' strLocName holds the last name that got a node, and entries with the same name are
        ' skipped. For example, sorted names A, A, B yield just two nodes, A and B.
        strLocName = ""
        For Each pdef In MotionLocations
            'if different location name (MotionLocations is sorted)
            If strLocName <> pdef.LocationName Then
                strLocName = pdef.LocationName
                'add location name node
                Dim TreeNode1 As New System.Windows.Forms.TreeNode()
                TreeNode1.Tag = ObjectType.MotionLocation
                TreeNode1.Text = pdef.LocationName
                ' Only the first entry of each name sets the icon: image 1 if its type is Angles,
                ' image 6 for any other type.
                If pdef.Type = LocationType.Angles Then
                    TreeNode1.ImageIndex = 1
                    TreeNode1.SelectedImageIndex = 1
                Else
                    TreeNode1.ImageIndex = 6
                    TreeNode1.SelectedImageIndex = 6
                End If
                ' These blank-text children are placeholders that give the node an expand marker.
                ' A node can get up to two of them, one for an array depth above zero and one for
                ' a non-empty reference frame.
                If pdef.Arraydepth > 0 Then
                    TreeNode1.Nodes.Add("")
                End If
                If pdef.RefFrame.Length > 0 Then
                    TreeNode1.Nodes.Add("")
                End If
                TreeNode0.Nodes.Add(TreeNode1)
            End If
        Next

        'adding root node: Motion Profiles
        Dim TreeNode2 As New System.Windows.Forms.TreeNode()
        TreeNode2.Tag = ObjectType.MotionProfileRoot
        TreeNode2.SelectedImageIndex = 2
        TreeNode2.ImageIndex = 2
        TreeNode2.Text = "Motion Profile"
        tvObjects.Nodes.Add(TreeNode2)
        ' The same grouping is used for profiles, so strLocName is reset to start a new comparison
        ' run.
        strLocName = ""
        For Each pProfileDefinition In MotionProfiles
            If strLocName <> pProfileDefinition.ProfileName Then
                strLocName = pProfileDefinition.ProfileName
                'add profile name node
                Dim TreeNode11 As New System.Windows.Forms.TreeNode()
                TreeNode11.Tag = ObjectType.MotionProfile
                TreeNode11.Text = pProfileDefinition.ProfileName
                TreeNode11.ImageIndex = 3
                TreeNode11.SelectedImageIndex = 3
                ' Profiles get at most one placeholder child, and only for arrays, since no
                ' reference-frame test is made here.
                If pProfileDefinition.Arraydepth > 0 Then
                    TreeNode11.Nodes.Add("")
                End If
                TreeNode2.Nodes.Add(TreeNode11)
            End If
        Next

        'adding root node: Motion Frames
        Dim TreeNode3 As New System.Windows.Forms.TreeNode()
        TreeNode3.Tag = ObjectType.MotionFrameRoot
        TreeNode3.SelectedImageIndex = 4
        TreeNode3.ImageIndex = 4
        TreeNode3.Text = "Motion Frame"

        tvObjects.Nodes.Add(TreeNode3)

        ' Frames are grouped by FrameName just like locations, with the same two possible
        ' placeholder children.
        strLocName = ""
        For Each fdef In MotionFrames
            'if different frame name (MotionFrames is sorted)
            If strLocName <> fdef.FrameName Then
                strLocName = fdef.FrameName
                'add frame name node
                Dim TreeNode12 As New System.Windows.Forms.TreeNode()
                TreeNode12.Tag = ObjectType.MotionFrame
                TreeNode12.Text = fdef.FrameName
                TreeNode12.ImageIndex = 5
                TreeNode12.SelectedImageIndex = 5
                If fdef.Arraydepth > 0 Then
                    TreeNode12.Nodes.Add("")
                End If
                If fdef.RefFrame.Length > 0 Then
                    TreeNode12.Nodes.Add("")
                End If
                TreeNode3.Nodes.Add(TreeNode12)
            End If
        Next

        'adding root node: GPL Variables
        Dim TreeNode4 As New System.Windows.Forms.TreeNode()
        TreeNode4.Tag = ObjectType.MotionVariableRoot
        TreeNode4.SelectedImageIndex = 7
        TreeNode4.ImageIndex = 7
        TreeNode4.Text = "GPL Variable"

        tvObjects.Nodes.Add(TreeNode4)

        ' Variables are not grouped, so two entries with the same label appear as two nodes.
        For Each vdef In MotionVariables
            Dim TreeNode41 As New System.Windows.Forms.TreeNode()
            TreeNode41.Tag = ObjectType.MotionVariable
            TreeNode41.ImageIndex = 7
            TreeNode41.SelectedImageIndex = 7
            TreeNode41.Text = vdef.VariableLabel
            If vdef.IsArray Then
                ' The loop bound is inclusive, so an Arraydepth of 3 adds four children,
                ' BaseName(0) through BaseName(3).
                For i = 0 To vdef.Arraydepth
                    Dim TreeNode42 As New System.Windows.Forms.TreeNode()
                    TreeNode42.Text = vdef.BaseName + "(" + CStr(i) + ")"
                    TreeNode42.Tag = ObjectType.MotionVariableArray
                    TreeNode41.Nodes.Add(TreeNode42)
                Next
            End If

            TreeNode4.Nodes.Add(TreeNode41)
        Next
    End Sub

    ''' <summary>
    ''' Each category pairs its i-th start tag with its i-th end tag by position. Blocks must
    ''' therefore not nest, and each start tag needs its own closing tag after it, or Item or
    ''' Substring throws. Variables of all four kinds share one list and are appended in this order:
    ''' string, integer, single, double.
    ''' </summary>
    Private Sub GetObjectBlocks(ByVal DataIn As String)

        'Parses response into the motion object lists.
        If DataIn Is Nothing OrElse DataIn.Length = 0 Then Return

        Dim i As Integer

        ' Lists are cleared only after the empty check above. An empty or missing response
        ' therefore leaves the previous objects in place.
        MotionLocations.Clear()
        Dim LocationStartTag As MatchCollection
        Dim LocationEndTag As MatchCollection
        Dim LblStart As MatchCollection
        Dim LblEnd As MatchCollection
        Dim StringVarStart As MatchCollection
        Dim StringVarEnd As MatchCollection
        Dim IntegerVarStart As MatchCollection
        Dim IntegerVarEnd As MatchCollection
        Dim SingleVarStart As MatchCollection
        Dim SingleVarEnd As MatchCollection
        Dim DoubleVarStart As MatchCollection
        Dim DoubleVarEnd As MatchCollection

        Dim LocationStartPos As Int32
        Dim LocationEndPos As Int32
        Dim LblStartPos As Int32
        Dim LblEndPos As Int32
        Dim StringVarStartPos As Int32
        Dim StringVarEndPos As Int32
        Dim IntegerVarStartPos As Int32
        Dim IntegerVarEndPos As Int32
        Dim SingleVarStartPos As Int32
        Dim SingleVarEndPos As Int32
        Dim DoubleVarStartPos As Int32
        Dim DoubleVarEndPos As Int32

        Dim newMotionLocation As MotionLocationDefinition
        Dim newMotionProfile As MotionProfileDefinition
        Dim newMotionFrame As MotionFrameDefinition
        Dim newMotionVariable As MotionVariableDefinition
        Dim LocationString As String  'Actual code text

        ' The patterns contain no regex metacharacters, so Matches just finds every literal
        ' occurrence, in order of position.
        LocationStartTag = Regex.Matches(DataIn, "<MotionLocation>")
        LocationEndTag = Regex.Matches(DataIn, "</MotionLocation>")
        For i = 0 To LocationStartTag.Count - 1
            ' The content starts right after the tag. For example, with "<MotionLocation>P1..." at
            ' index 0, the start is 0 + 16 = 16, which is the length of "<MotionLocation>".
            LocationStartPos = LocationStartTag.Item(i).Index + "<MotionLocation>".Length
            LocationEndPos = LocationEndTag.Item(i).Index
            LocationString = DataIn.Substring(LocationStartPos, LocationEndPos - LocationStartPos)
            newMotionLocation = DecodeMotionLocation(LocationString)
            MotionLocations.Add(newMotionLocation)
        Next

        ' Profiles are cleared and refilled the same way. Only the decoder and the tag text
        ' differ.
        MotionProfiles.Clear()
        LocationStartTag = Regex.Matches(DataIn, "<MotionProfile>")
        LocationEndTag = Regex.Matches(DataIn, "</MotionProfile>")

        For i = 0 To LocationStartTag.Count - 1
            LocationStartPos = LocationStartTag.Item(i).Index + "<MotionProfile>".Length
            LocationEndPos = LocationEndTag.Item(i).Index
            LocationString = DataIn.Substring(LocationStartPos, LocationEndPos - LocationStartPos)
            newMotionProfile = DecodeMotionProfile(LocationString)
            MotionProfiles.Add(newMotionProfile)
        Next
        MotionFrames.Clear()
        LblStart = Regex.Matches(DataIn, "<MotionFrame>")
        LblEnd = Regex.Matches(DataIn, "</MotionFrame>")

        For i = 0 To LblStart.Count - 1
            LblStartPos = LblStart.Item(i).Index + "<MotionFrame>".Length
            LblEndPos = LblEnd.Item(i).Index
            LocationString = DataIn.Substring(LblStartPos, LblEndPos - LblStartPos)
            newMotionFrame = DecodeMotionFrame(LocationString)
            MotionFrames.Add(newMotionFrame)
        Next


        ' MotionVariables is cleared once, here. Each tag type below passes its own varType, so
        ' the decoder knows whether to strip quotes.
        MotionVariables.Clear()
        StringVarStart = Regex.Matches(DataIn, "<StringVariable>")
        StringVarEnd = Regex.Matches(DataIn, "</StringVariable>")

        For i = 0 To StringVarStart.Count - 1
            StringVarStartPos = StringVarStart.Item(i).Index + "<StringVariable>".Length
            StringVarEndPos = StringVarEnd.Item(i).Index
            LocationString = DataIn.Substring(StringVarStartPos, StringVarEndPos - StringVarStartPos)
            newMotionVariable = DecodeMotionVariable(LocationString, varType.StringVariable)
            MotionVariables.Add(newMotionVariable)
        Next

        ' There is no Clear before the integer, single and double passes, so these variables are
        ' appended after the string ones.
        IntegerVarStart = Regex.Matches(DataIn, "<IntegerVariable>")
        IntegerVarEnd = Regex.Matches(DataIn, "</IntegerVariable>")

        For i = 0 To IntegerVarStart.Count - 1
            IntegerVarStartPos = IntegerVarStart.Item(i).Index + "<IntegerVariable>".Length
            IntegerVarEndPos = IntegerVarEnd.Item(i).Index
            LocationString = DataIn.Substring(IntegerVarStartPos, IntegerVarEndPos - IntegerVarStartPos)
            newMotionVariable = DecodeMotionVariable(LocationString, varType.IntegerVariable)
            MotionVariables.Add(newMotionVariable)
        Next

        SingleVarStart = Regex.Matches(DataIn, "<SingleVariable>")
        SingleVarEnd = Regex.Matches(DataIn, "</SingleVariable>")

        For i = 0 To SingleVarStart.Count - 1
            SingleVarStartPos = SingleVarStart.Item(i).Index + "<SingleVariable>".Length
            SingleVarEndPos = SingleVarEnd.Item(i).Index
            LocationString = DataIn.Substring(SingleVarStartPos, SingleVarEndPos - SingleVarStartPos)
            newMotionVariable = DecodeMotionVariable(LocationString, varType.SingleVariable)
            MotionVariables.Add(newMotionVariable)
        Next
        DoubleVarStart = Regex.Matches(DataIn, "<DoubleVariable>")
        DoubleVarEnd = Regex.Matches(DataIn, "</DoubleVariable>")

        For i = 0 To DoubleVarStart.Count - 1
            DoubleVarStartPos = DoubleVarStart.Item(i).Index + "<DoubleVariable>".Length
            DoubleVarEndPos = DoubleVarEnd.Item(i).Index
            LocationString = DataIn.Substring(DoubleVarStartPos, DoubleVarEndPos - DoubleVarStartPos)
            newMotionVariable = DecodeMotionVariable(LocationString, varType.DoubleVariable)
            MotionVariables.Add(newMotionVariable)
        Next

    End Sub

    ''' <summary>
    ''' Builds one variable from the text between its type's Variable tags, as EncodeOutput writes
    ''' it: the name (with ",depth" for an array), then one "name = value" or "name(i) = value"
    ''' line per element; string values lose their quotes.
    ''' </summary>
    Private Function DecodeMotionVariable(ByVal strMotionVariable As String, ByVal type As varType) As MotionVariableDefinition
        Dim newVar As New MotionVariableDefinition
        newVar.VariableTypeRw = type
        ' Empty input yields a variable that has only its type set: no name and no values.
        If strMotionVariable Is Nothing OrElse strMotionVariable.Length = 0 Then Return newVar
        ' Splitting on LF alone leaves any CR at the end of each line. The Trim calls below remove
        ' it before names and numbers are read.
        Dim lines() As String = strMotionVariable.Split(vbLf)
        Dim head() As String = lines(0).Split(","c)
        newVar.BaseName = head(0).Trim
        newVar.mvDisplayName = newVar.BaseName
        If head.Length > 1 Then
            newVar.IsArray = True
            ' For example, a head line "pts,3" gives BaseName "pts", IsArray True and Arraydepth
            ' 3. A head line with no comma leaves the variable scalar.
            newVar.Arraydepth = CInt(head(1).Trim)
        End If
        For i As Integer = 1 To lines.Length - 1
            Dim line As String = lines(i).Trim
            ' Blank lines and lines starting with an apostrophe are treated as comments. A line
            ' without "=" is skipped as well.
            If line.Length = 0 OrElse line.StartsWith("'") Then Continue For
            Dim parts() As String = SplitOnFirst(line, "=")
            If parts.Length < 2 Then Continue For
            Dim index As Integer = 0
            Dim k1 As Integer = parts(0).IndexOf("(")
            ' The element index is read from between the parentheses. For "pts(2) = 5", parts(0)
            ' is "pts(2) " with "(" at 3 and ")" at 5, so Substring(4, 1) gives 2. A scalar line
            ' has no "(" and writes to index 0.
            If k1 >= 0 Then index = CInt(parts(0).Substring(k1 + 1, parts(0).IndexOf(")") - k1 - 1))
            Dim value As String = parts(1).Trim
            ' Trim removes every leading and trailing double quote, so the text "abc" wrapped in
            ' quotes is stored as abc.
            If type = varType.StringVariable Then value = value.Trim(ControlChars.Quote)
            newVar.Value(index) = value
        Next
        Return newVar
    End Function

    ''' <summary>
    ''' Reads one location block. The first line gives the name and an optional array depth, and
    ''' each later line is split at "." into a possibly indexed prefix and a member assignment.
    ''' Members not named in the block keep their default values.
    ''' </summary>
    Private Function DecodeMotionLocation(ByVal strMotionLocation As String) As MotionLocationDefinition

        Dim VariableName As String
        Dim i As Integer
        Dim ArrayLevel As Integer
        Dim lines() As String
        Dim TmpString() As String
        Dim VarArrayIndex As Integer
        Dim TempString As String
        Dim k1 As Integer
        Dim k2 As Integer
        Dim StrTemp() As String

        Dim newMotionLocation As New MotionLocationDefinition

        Dim VarArrayString() As String
        ' Numbers in the module text always use "." as the decimal point, as EncodeOutput writes
        ' them.
        Dim inv As IFormatProvider = Globalization.CultureInfo.InvariantCulture
        If strMotionLocation Is Nothing OrElse strMotionLocation.Length = 0 Then Return newMotionLocation


        lines = strMotionLocation.Split(vbLf)
        ArrayLevel = 0
        ' InStr gives a 1-based position, or 0 when the comma is missing, and any non-zero result
        ' counts as True here.
        If InStr(lines(0), ",") Then
            VarArrayString = lines(0).Split(",")
            ' The depth text is converted to an integer implicitly.
            ArrayLevel = VarArrayString(1)
            VariableName = VarArrayString(0).Trim
        Else
            VariableName = lines(0).Trim
        End If


        ' Only the text before any "(" is kept, so "P1(0)" becomes the name "P1".
        StrTemp = VariableName.Split("(")
        VariableName = StrTemp(0)
        newMotionLocation.LocationName = VariableName

        For i = 1 To lines.Length - 1
            TmpString = SplitOnFirst(lines(i), ".")
            If InStr(TmpString(0), "(") Then
                ' Because InStr is 1-based, k1 equals the 0-based index just after "(" and k2
                ' equals the 0-based index of ")". For "P1(3)", k1 = 3 and k2 = 4, so Substring(3,
                ' 1) gives "3".
                k1 = InStr(TmpString(0), "(")
                k2 = InStr(TmpString(0), ")") - 1
                TempString = TmpString(0)
                Try
                    VarArrayIndex = CType(TempString.Substring(k1, k2 - k1), Integer)
                Catch aex As Exception
                    ' A non-numeric index falls back to 0 instead of failing.
                    VarArrayIndex = 0
                End Try
                ' Every indexed line overwrites ArrayIndex and Arraydepth, so the last indexed
                ' line in the block decides them.
                newMotionLocation.ArrayIndex = VarArrayIndex
                newMotionLocation.Arraydepth = ArrayLevel
            End If

            If TmpString.Length > 1 Then
                ' Splitting at the first "=" or "(" means that for "xyz(1,2,3,4,5,6)" element 1 is
                ' "1,2,3,4,5,6)". Any later "=" or "(" stays in element 1.
                Dim TmpString2() As String = TmpString(1).Split(New Char() {"="c, "("c}, 2)
                Select Case TmpString2(0).ToLower.Trim
                    Case "xyz"
                        k1 = InStr(TmpString2(1), "(")
                        k2 = InStr(TmpString2(1), ")") - 1
                        TempString = TmpString2(1)
                        ' k2 is the 0-based position of ")" in element 1. For element 1
                        ' "1,2,3,4,5,6)", Substring(0, 11) gives the six numbers, read in order as
                        ' X, Y, Z, Yaw, Pitch and Roll.
                        Dim TempString2 As String = TempString.Substring(0, k2)
                        Dim Parms() As String = TempString2.Split(",")
                        newMotionLocation.X = Single.Parse(Parms(0), inv)
                        newMotionLocation.Y = Single.Parse(Parms(1), inv)
                        newMotionLocation.Z = Single.Parse(Parms(2), inv)
                        newMotionLocation.Yaw = Single.Parse(Parms(3), inv)
                        newMotionLocation.Pitch = Single.Parse(Parms(4), inv)
                        newMotionLocation.Roll = Single.Parse(Parms(5), inv)
                    Case "angles"
                        k1 = InStr(TmpString2(1), "(")
                        k2 = InStr(TmpString2(1), ")") - 1
                        TempString = TmpString2(1)
                        ' Both written forms give the same digits. With "angles(1,...)" no "("
                        ' remains, so k1 is 0. With "angles = (1,...)" element 1 is " (1,...)", so
                        ' k1 is 2 and reading starts just after "(". Exactly twelve values are
                        ' read.
                        Dim TempString2 As String = TempString.Substring(k1, k2 - k1)
                        Dim Parms() As String = TempString2.Split(",")
                        newMotionLocation.Angle01 = Single.Parse(Parms(0), inv)
                        newMotionLocation.Angle02 = Single.Parse(Parms(1), inv)
                        newMotionLocation.Angle03 = Single.Parse(Parms(2), inv)
                        newMotionLocation.Angle04 = Single.Parse(Parms(3), inv)
                        newMotionLocation.Angle05 = Single.Parse(Parms(4), inv)
                        newMotionLocation.Angle06 = Single.Parse(Parms(5), inv)
                        newMotionLocation.Angle07 = Single.Parse(Parms(6), inv)
                        newMotionLocation.Angle08 = Single.Parse(Parms(7), inv)
                        newMotionLocation.Angle09 = Single.Parse(Parms(8), inv)
                        newMotionLocation.Angle10 = Single.Parse(Parms(9), inv)
                        newMotionLocation.Angle11 = Single.Parse(Parms(10), inv)
                        newMotionLocation.Angle12 = Single.Parse(Parms(11), inv)
                    Case "zclearance"
                        ' Numbers are parsed with the invariant culture, so "." is always the
                        ' decimal point whatever the machine's locale.
                        newMotionLocation.ZClearance = Single.Parse(TmpString2(1), inv)
                    Case "config"
                        newMotionLocation.Config = CType(TmpString2(1), Integer)
                    Case "zworld"
                        ' Any text other than true or false leaves ZWorld at its current value.
                        If TmpString2(1).ToLower.Trim = "true" Then newMotionLocation.ZWorld = True
                        If TmpString2(1).ToLower.Trim = "false" Then newMotionLocation.ZWorld = False
                    Case "poswrtref"
                        ' Only the part before the first "." is stored as PosWrtRef.
                        Dim TempStrA() As String = TmpString2(1).Split(".")
                        newMotionLocation.PosWrtRef = TempStrA(0).Trim
                    Case "refframe"
                        newMotionLocation.RefFrame = TmpString2(1).Trim
                    Case "pos"
                        newMotionLocation.Pos = TmpString2(1).Trim
                    Case "type"
                        ' The text is converted to LocationType as a number, so the block must
                        ' carry the type's numeric value.
                        newMotionLocation.Type = CType(TmpString2(1), LocationType)
                    Case "text"
                        newMotionLocation.Text = TmpString2(1).Trim
                        ' Quotes are removed from both ends, so the text "Home" wrapped in quotes
                        ' is stored as Home.
                        newMotionLocation.Text = newMotionLocation.Text.TrimStart(ControlChars.Quote)
                        newMotionLocation.Text = newMotionLocation.Text.TrimEnd(ControlChars.Quote)
                End Select

            End If
        Next

        Return newMotionLocation

    End Function

    ''' <summary>
    ''' Reads a profile block with the same header and index handling as locations. Each member line
    ''' is parsed inside its own Try. A value that fails to convert writes its message to the
    ''' console and leaves that member unchanged, and the remaining lines are still read.
    ''' </summary>
    Private Function DecodeMotionProfile(ByVal strMotionProfile As String) As MotionProfileDefinition
        Dim i As Integer

        Dim VariableName As String
        Dim VarArrayIndex As Integer
        Dim ArrayLevel As Integer
        Dim lines() As String
        Dim TmpString() As String
        Dim newMotionProfile As New MotionProfileDefinition
        Dim TempString As String
        Dim k1 As Integer
        Dim k2 As Integer

        Dim VarArrayString() As String
        Dim StrTemp() As String
        Dim inv As IFormatProvider = Globalization.CultureInfo.InvariantCulture

        If strMotionProfile Is Nothing OrElse strMotionProfile.Length = 0 Then Return newMotionProfile

        lines = strMotionProfile.Split(vbLf)
        ArrayLevel = 0
        If InStr(lines(0), ",") Then
            VarArrayString = lines(0).Split(",")
            ' The depth is converted explicitly here, so non-numeric text after the comma throws,
            ' because this line is outside any Try.
            ArrayLevel = CType(VarArrayString(1), Integer)
            VariableName = VarArrayString(0).Trim
        Else
            VariableName = lines(0).Trim
        End If

        StrTemp = VariableName.Split("(")
        VariableName = StrTemp(0)
        newMotionProfile.ProfileName = VariableName

        For i = 1 To lines.Length - 1
            TmpString = SplitOnFirst(lines(i), ".")
            If InStr(TmpString(0), "(") Then
                k1 = InStr(TmpString(0), "(")
                k2 = InStr(TmpString(0), ")") - 1
                TempString = TmpString(0)
                Try
                    ' As with locations, a non-numeric index becomes 0. The last indexed line sets
                    ' ArrayIndex and Arraydepth.
                    VarArrayIndex = CType(TempString.Substring(k1, k2 - k1), Integer)
                Catch aex As Exception
                    VarArrayIndex = 0
                End Try
                newMotionProfile.ArrayIndex = VarArrayIndex
                newMotionProfile.Arraydepth = ArrayLevel
            End If

            Try
                If TmpString.Length > 1 Then
                    Dim TmpString2() As String = TmpString(1).Split("=")
                    Select Case TmpString2(0).ToLower.Trim
                        Case "speed"
                            newMotionProfile.Speed = CType(TmpString2(1), Integer)
                        Case "speed2"
                            newMotionProfile.Speed2 = CType(TmpString2(1), Integer)
                        Case "accel"
                            newMotionProfile.Accel = CType(TmpString2(1), Integer)
                        Case "decel"
                            newMotionProfile.Decel = CType(TmpString2(1), Integer)
                        Case "accelramp"
                            ' Ramp values are Singles parsed with the invariant culture, while the
                            ' speed, acceleration and range members are converted to Integer.
                            newMotionProfile.AccelRamp = Single.Parse(TmpString2(1), inv)
                        Case "decelramp"
                            newMotionProfile.DecelRamp = Single.Parse(TmpString2(1), inv)
                        Case "straight"
                            ' Unlike ZWorld in locations, any text other than true, including
                            ' unexpected text, sets Straight to False.
                            If TmpString2(1).Trim.ToLower = "true" Then newMotionProfile.Straight = True Else newMotionProfile.Straight = False
                        Case "inrange"
                            newMotionProfile.InRange = CType(TmpString2(1), Integer)
                        Case "text"
                            newMotionProfile.Text = TmpString2(1).Trim
                            newMotionProfile.Text = newMotionProfile.Text.TrimStart(ControlChars.Quote)
                            newMotionProfile.Text = newMotionProfile.Text.TrimEnd(ControlChars.Quote)
                    End Select
                End If
            Catch ex As Exception
                ' Errors are caught per line, so one bad member does not stop the rest of the
                ' block from being read.
                Console.WriteLine(ex.Message)
            End Try
        Next

        Return newMotionProfile

    End Function


End Class
