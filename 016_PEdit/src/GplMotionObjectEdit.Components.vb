' Part of the motion-object editor control. It decodes one text block of a frame definition into a
' MotionFrameDefinition. It routes tree selections to the matching location, frame, profile or
' variable in the property grid. It records the robot's current position into the selected
' location and enables buttons and menu items for the selected node. Nodes carry an ObjectType in
' Tag, which both the selection handler and SetConditionals switch on. Objects are found by name,
' and array index where relevant, in the shared collections MotionLocations, MotionFrames,
' MotionProfiles and MotionVariables, so node text must match those names exactly.
Option Explicit On 
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.IO
Imports TcpGplEdit
Imports System.Collections


Partial Public Class GplMotionObjectEdit
    Inherits System.Windows.Forms.UserControl

#Region "Internal Utilities"

    ''' <summary>
    ''' Builds a frame from a block of lines separated by line feeds. The first line holds the frame
    ''' name, optionally followed by a comma and the array depth. Each later line is a prefix, a
    ''' dot, and a "property=value" assignment that sets one field. Lines with unknown properties
    ''' change nothing, so a field absent from the block keeps its default.
    ''' </summary>
    Private Function DecodeMotionFrame(ByVal strMotionframe As String) As MotionFrameDefinition
        Dim frame As New MotionFrameDefinition
        Dim arStr() As String
        Dim arDecode() As String

        Dim strName As String


        Dim subArray As String()
        Dim iIndex As Integer
        Dim iDepth As Integer
        Dim iStartMarker As Integer
        Dim iEnd As Int32
        Dim ii As Int32
        ' Numbers in the module text always use "." as the decimal point, as EncodeOutput writes
        ' them.
        Dim inv As IFormatProvider = Globalization.CultureInfo.InvariantCulture

        ' A missing or empty block yields a default frame rather than an error.
        If strMotionframe Is Nothing Then Return frame
        If strMotionframe.Length = 0 Then Return frame

        arStr = strMotionframe.Split(New Char() {CChar(vbLf)})
        iDepth = 0

        ' The depth after the comma is converted outside any Try, so a non-numeric depth throws
        ' out of the function to the caller.
        If InStr(arStr(0), ",") <> 0 Then
            subArray = arStr(0).Split(","c)
            iDepth = CInt(subArray(1))
            strName = subArray(0).Trim
        Else
            strName = arStr(0).Trim
        End If

        ' FrameName keeps only the text before the first "(", so "Tray(2)" becomes "Tray". A name
        ' without parentheses is kept whole.
        arDecode = strName.Split(New Char() {CChar("(")})

        frame.FrameName = arDecode(0)
        'Everything Before the first "."
        For ii = 1 To arStr.Length - 1

            Dim splt As String() = SplitOnFirst(arStr(ii), ".")

            ' Any line whose prefix carries parentheses sets ArrayIndex and Arraydepth, so the
            ' last such line wins. For "Tray(7)", InStr gives 4 and iEnd 5, and because Substring
            ' is zero-based, Substring(4, 1) returns "7". Unparsable text gives index 0.
            If InStr(splt(0), "(") <> 0 Then
                iStartMarker = InStr(splt(0), "(")
                iEnd = InStr(splt(0), ")") - 1

                Try
                    iIndex = CInt(splt(0).Substring(iStartMarker, iEnd - iStartMarker))
                Catch ex As Exception
                    iIndex = 0
                End Try
                frame.ArrayIndex = iIndex
                frame.Arraydepth = iDepth

            End If

            ' Each line is guarded separately. A bad value only skips that line, after writing its
            ' message to the console, and the remaining lines still decode.
            Try
                If splt.Length > 1 Then

                    ' Splitting on every "=" puts the value in splt2(1). splt2(2) exists only when
                    ' the value itself contains another "=", as in "loc=refframe=Base".
                    Dim splt2 As String() = splt(1).Split(New Char() {CChar("=")})
                    If InStr(splt2(0).ToLower, "loc.xyz") <> 0 Then
                        splt2 = SplitOnFirst(splt2(0), ".")
                    End If
                    ' Keys are lowercased and trimmed, so property matching ignores case and
                    ' surrounding spaces.
                    Dim leftValue As String = splt2(0).ToLower.Trim
                    ' values: "text,refpose,palletindex(),palletmaxindex(),
                    ' palletpitch,palletorder,type"
                    Select Case leftValue
                        ' The index in parentheses selects the axis: 1 is row, 2 column, 3 layer.
                        ' The same mapping holds for palletmaxindex and palletpitch.
                        Case "palletindex(1)"
                            frame.PalletIndexRow = CInt(splt2(1))

                        Case "palletindex(2)"
                            frame.PalletIndexColumn = CInt(splt2(1))
                        Case "palletindex(3)"
                            frame.PalletIndexLayer = CInt(splt2(1))

                        Case "palletmaxindex(1)"
                            frame.PalletMaxRows = CInt(splt2(1))
                        Case "palletmaxindex(2)"
                            frame.PalletMaxColumns = CInt(splt2(1))
                        Case "palletmaxindex(3)"
                            frame.PalletMaxLayers = CInt(splt2(1))

                        Case "palletpitch(1)"
                            frame.PalletPitchRow = Single.Parse(splt2(1), inv)
                        Case "palletpitch(2)"
                            frame.PalletPitchColumn = Single.Parse(splt2(1), inv)
                        Case "palletpitch(3)"
                            frame.PalletPitchLayer = Single.Parse(splt2(1), inv)

                        Case "palletorder"
                            ' The integer is cast to the enum without a range check, so an
                            ' out-of-range number is stored as is.
                            frame.PalletOrder = CType(CInt(splt2(1)), FramePalletOrder)

                        Case "type"
                            frame.FrameType = CType(CInt(splt2(1)), FrameType)

                        Case "loc"
                            ' "loc=refframe=Name" stores the reference frame name from the third
                            ' field. Any other loc value is read as a parenthesised list of six
                            ' numbers.
                            If splt2(1).ToLower = "refframe" Then
                                frame.RefFrame = splt2(2)
                            Else

                                Dim xyzLine As String
                                iStartMarker = InStr(splt2(1), "(")
                                iEnd = InStr(splt2(1), ")") - 1
                                ' Takes the text between the first "(" and the first ")". For
                                ' "trans(10,20,30,0,90,0)" this gives X=10, Y=20, Z=30, Yaw=0,
                                ' Pitch=90, Roll=0. Fewer than six numbers throws, and that line
                                ' is skipped.
                                xyzLine = splt2(1).Substring(iStartMarker, iEnd - iStartMarker)
                                Dim arXYZ As String() = xyzLine.Split(New Char() {CChar(",")})
                                frame.X = Single.Parse(arXYZ(0), inv)
                                frame.Y = Single.Parse(arXYZ(1), inv)
                                frame.Z = Single.Parse(arXYZ(2), inv)
                                frame.Yaw = Single.Parse(arXYZ(3), inv)
                                frame.Pitch = Single.Parse(arXYZ(4), inv)
                                frame.Roll = Single.Parse(arXYZ(5), inv)
                            End If
                        Case "loc.refframe"
                            frame.RefFrame = splt2(1).Trim
                        ' Trimming comes first so the quote characters sit at the ends. Then all
                        ' leading and trailing double quotes are stripped, so  "Tray A"  becomes
                        ' Tray A.
                        Case "text"
                            frame.Text = splt2(1).Trim
                            frame.Text = frame.Text.TrimStart(New Char() {""""c})
                            frame.Text = frame.Text.TrimEnd(New Char() {""""c})
                    End Select
                End If

            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try


        Next

        Return frame

    End Function

    ''' <summary>
    ''' Shows the object behind the selected node in the property grid. Grid, label and the
    ''' array-depth menu item are reset first, so any branch that finds no match leaves the editor
    ''' disabled. A match also sets the object's display name, which the grid shows.
    ''' </summary>
    Private Sub tvObjects_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvObjects.AfterSelect

        If e.Node Is Nothing Then
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid1.Enabled = False
            lblSelectedItem.Text = "not selected"
            Return
        End If

        Dim iType As ObjectType = CType(e.Node.Tag, ObjectType)

        ArrayDepthMenuItem.Enabled = False
        PropertyGrid1.SelectedObject = Nothing
        PropertyGrid1.Enabled = False
        lblSelectedItem.Text = "not selected"

        Select Case iType

            Case ObjectType.MotionVariableRoot, _
                ObjectType.MotionVariableStringRoot, _
                ObjectType.MotionVariableIntegerRoot, _
                ObjectType.MotionVariableSingleRoot, _
                ObjectType.MotionVariableDoubleRoot, _
                ObjectType.MotionFrameRoot, _
                ObjectType.MotionProfileRoot, _
                ObjectType.MotionLocationRoot
                'do nothing on root
            Case ObjectType.MotionLocation

                For Each loc As MotionLocationDefinition In MotionLocations
                    If loc.LocationName = e.Node.Text Then
                        ' An object with a positive Arraydepth is not edited from its own node.
                        ' The grid stays disabled, and elements are edited through the
                        ' array-element cases.
                        If loc.Arraydepth > 0 Then

                        Else
                            loc.mlDisplayName = loc.LocationName

                            PropertyGrid1.Enabled = True
                            PropertyGrid1.SelectedObject = loc

                            lblSelectedItem.Text = "MotionLocation: " & loc.LocationName
                        End If
                        Exit For
                    End If
                Next

            Case ObjectType.MotionLocationArray

                For Each loc As MotionLocationDefinition In MotionLocations
                    'parent is tagged as array, so only have to worry about the name to resolve uniqueness
                    If loc.LocationName = GetNameOnly(e.Node.Parent.Text) And loc.ArrayIndex = GetIndexOnly(e.Node.Text) Then

                        ' The display name takes the full node text so the grid identifies which
                        ' element is being edited.
                        loc.mlDisplayName = e.Node.Text

                        PropertyGrid1.Enabled = True
                        PropertyGrid1.SelectedObject = loc
                        ArrayDepthMenuItem.Enabled = True

                        lblSelectedItem.Text = "MotionLocation: " & e.Node.Text
                        Exit For
                    End If

                Next

            Case ObjectType.MotionFrame
                ' frame is declared outside the loop, so after a miss it holds the last frame
                ' iterated, or Nothing for an empty collection. The check below uses that value.
                Dim frame As MotionFrameDefinition = Nothing
                For Each frame In MotionFrames
                    If frame.FrameName = e.Node.Text Then
                        If frame.Arraydepth > 0 Then

                        Else
                            frame.mfDisplayName = frame.FrameName

                            PropertyGrid1.Enabled = True
                            PropertyGrid1.SelectedObject = frame


                            lblSelectedItem.Text = "MotionFrame: " & frame.FrameName

                        End If
                        Exit For
                    End If

                Next

                ' The message appears only when nothing was shown and the leftover frame is not an
                ' array. A matched array frame therefore returns silently.
                If PropertyGrid1.SelectedObject Is Nothing Then
                    If Not frame Is Nothing AndAlso frame.Arraydepth <= 0 Then
                        MessageBox.Show("Frame reference not found.  Must be part of the same .GPO file", "Frame Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return
                End If

            Case ObjectType.MotionFrameArray

                For Each frame As MotionFrameDefinition In MotionFrames
                    ' Unlike location and profile elements, both name and index come from the
                    ' node's own text here.
                    If frame.FrameName = GetNameOnly(e.Node.Text) And frame.ArrayIndex = GetIndexOnly(e.Node.Text) Then

                        frame.mfDisplayName = e.Node.Text

                        PropertyGrid1.Enabled = True
                        PropertyGrid1.SelectedObject = frame

                        ArrayDepthMenuItem.Enabled = True

                        lblSelectedItem.Text = "MotionFrame: " & e.Node.Text
                        Exit For
                    End If

                Next

                ' Any failure to match an element shows the not-found message.
                If PropertyGrid1.SelectedObject Is Nothing Then
                    MessageBox.Show("Frame reference not found.  Must be part of the same .GPO file", "Frame Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If


            Case ObjectType.MotionProfile

                For Each prof As MotionProfileDefinition In MotionProfiles
                    If prof.ProfileName = e.Node.Text Then
                        If prof.Arraydepth > 0 Then

                        Else
                            prof.mpDisplayName = prof.ProfileName

                            PropertyGrid1.Enabled = True
                            PropertyGrid1.SelectedObject = prof

                            lblSelectedItem.Text = "MotionProfile: " & prof.ProfileName
                        End If
                        Exit For
                    End If
                Next

            Case ObjectType.MotionProfileArray

                For Each prof As MotionProfileDefinition In MotionProfiles
                    'parent is tagged as array, so only have to worry about the name to resolve uniqueness
                    If prof.ProfileName = GetNameOnly(e.Node.Parent.Text) And prof.ArrayIndex = GetIndexOnly(e.Node.Text) Then

                        prof.mpDisplayName = e.Node.Text

                        PropertyGrid1.Enabled = True
                        PropertyGrid1.SelectedObject = prof
                        ArrayDepthMenuItem.Enabled = True

                        lblSelectedItem.Text = "MotionProfile: " & e.Node.Text
                        Exit For
                    End If
                Next

            Case ObjectType.MotionVariable, ObjectType.MotionVariableArray


                Dim strName As String = e.Node.Text
                Dim indexendpos As Int32
                Dim indexStart As Int32
                Dim bIsArray As Boolean = False

                ' Node text such as "Speed(3)" gives indexStart 6 and indexendpos 7. So theIndex
                ' is Substring(6, 1) = 3 and strName is Substring(0, 5) = "Speed". Non-numeric
                ' text inside the parentheses makes CInt throw.
                indexStart = InStr(strName, "(")
                indexendpos = InStr(strName, ")") - 1
                Dim theIndex As Integer = 0

                If indexStart > 0 Then
                    ' The array-depth item is enabled as soon as a "(" appears, even if the text
                    ' later proves invalid and the handler returns.
                    ArrayDepthMenuItem.Enabled = True

                    If indexendpos > indexStart Then
                        bIsArray = True
                        theIndex = CInt(strName.Substring(indexStart, indexendpos - indexStart))
                        strName = strName.Substring(0, indexStart - 1)
                    Else
                        'invalid
                        Return
                    End If
                End If

                For Each var As MotionVariableDefinition In MotionVariables
                    ' A variable matches on base name, on being an array or not, and on having an
                    ' Arraydepth at least as large as the requested index.
                    If var.BaseName = strName AndAlso var.IsArray = bIsArray AndAlso var.Arraydepth >= theIndex Then
                        ' Index is written into the shared definition so it presents the selected
                        ' element. It keeps that index until another element is selected.
                        var.Index = theIndex
                        var.mvDisplayName = var.VariableName

                        PropertyGrid1.Enabled = True
                        PropertyGrid1.SelectedObject = var

                        lblSelectedItem.Text = "MotionVariable " & VarTypeName(CInt(var.VariableType)) & ": " & var.VariableName
                        Exit For
                    End If
                Next
            ' These node types keep the reset state: nothing is shown and the grid stays disabled.
            Case ObjectType.MotionCartesian, ObjectType.MotionNone

            Case Else
                PropertyGrid1.SelectedObject = Nothing
                PropertyGrid1.Enabled = False
                lblSelectedItem.Text = "not selected"
        End Select


    End Sub

#End Region

#Region "Components"

    ''' <summary>
    ''' The buttons only dispatch actions through ExecuteAppAction.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ExecuteAppAction(AppAction.AddComponent)
    End Sub
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ExecuteAppAction(AppAction.RemoveComponent)
    End Sub

    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        ExecuteAppAction(AppAction.Record)
        ' GplObjectChanged is raised after the action returns in every case, including when the
        ' user declines the overwrite.
        RaiseEvent GplObjectChanged()
    End Sub

    ''' <summary>
    ''' Overwrites the selected location with the robot's current position, read from the controller
    ''' through DataIdGet. The robot number is passed as the first data unit. It needs an active
    ''' connection, a selected node that matches a location, and the user's confirmation, in that
    ''' order.
    ''' </summary>
    Private Sub RecordLocation(ByVal robot As Int32)

        If Not Globals.GPLCOMM.IsActive Then
            MessageBox.Show("Not Connected")
            Me.PropertyGrid1.Refresh()
            Return
        End If

        Dim mObject As MotionLocationDefinition = Nothing
        Dim bFound As Boolean = False

        ' An array element is matched by comparing the parent node's text directly with
        ' LocationName and the element index taken from the node text. SelectedNode must not be
        ' Nothing.
        If tvObjects.SelectedNode.Tag = ObjectType.MotionLocationArray Then

            For Each mObject In MotionLocations
                If mObject.LocationName = tvObjects.SelectedNode.Parent.Text AndAlso _
                mObject.ArrayIndex = GetIndexOnly(tvObjects.SelectedNode.Text) Then
                    bFound = True

                    Exit For
                End If

            Next
        Else

            For Each mObject In MotionLocations
                If mObject.LocationName = tvObjects.SelectedNode.Text Then
                    bFound = True
                    Exit For
                End If
            Next

        End If

        ' bFound matters because after an unmatched loop mObject still refers to the last location
        ' iterated.
        If bFound = False Then
            MessageBox.Show("Selected object not found", "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim strMsg As String
        strMsg = "This operation will record the current position of the robot and store the" & vbCrLf
        strMsg = strMsg & "results in the selected Motion Object." & vbCrLf & vbCrLf
        strMsg = strMsg & "Are you sure you want to overwrite the current data ?"

        If MessageBox.Show(strMsg, "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Dim dataobj As New Communications.DataIDObj
        Dim str() As String
        ' Cartesian locations ask for a comma-separated reply read as X, Y, Z, Yaw, Pitch and
        ' Roll, and all twelve angles are cleared. Any other type reads twelve angles and clears
        ' the Cartesian fields, so only one representation stays populated.
        If mObject.Type = LocationType.Cartesian Then

            dataobj.objDataID = 3506
            dataobj.objDataUnit1 = robot
            dataobj.objDataUnit2 = 1
            dataobj.objArrayIdx = 0
            Globals.GPLCOMM.DataIdGet(dataobj)

            If dataobj.objStatusCode = 0 Then
                str = dataobj.objDataValue.Split(","c)
                ' The empty Catch means a short or non-numeric reply raises no message. Fields
                ' assigned before the failing one keep their new values, and the rest keep their
                ' old ones.
                Try
                    'only transferring XYZ points
                    mObject.X = CSng(str(0))
                    mObject.Y = CSng(str(1))
                    mObject.Z = CSng(str(2))
                    mObject.Yaw = CSng(str(3))
                    mObject.Pitch = CSng(str(4))
                    mObject.Roll = CSng(str(5))

                    mObject.Angle01 = 0
                    mObject.Angle02 = 0
                    mObject.Angle03 = 0
                    mObject.Angle04 = 0
                    mObject.Angle05 = 0
                    mObject.Angle06 = 0
                    mObject.Angle07 = 0
                    mObject.Angle08 = 0
                    mObject.Angle09 = 0
                    mObject.Angle10 = 0
                    mObject.Angle11 = 0
                    mObject.Angle12 = 0
                Catch
                End Try

            Else
                ' On a non-zero status the object is left unchanged, and the code and description
                ' are shown.
                MessageBox.Show(dataobj.objStatusCode & " :" & dataobj.objStatusDesc, "Error while recording transformation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        Else
            dataobj.objDataID = 3504
            dataobj.objDataUnit1 = robot
            dataobj.objDataUnit2 = 1
            dataobj.objArrayIdx = 0
            Globals.GPLCOMM.DataIdGet(dataobj)
            If dataobj.objStatusCode = 0 Then
                str = dataobj.objDataValue.Split(","c)
                Try
                    mObject.X = 0
                    mObject.Y = 0
                    mObject.Z = 0
                    mObject.Yaw = 0
                    mObject.Pitch = 0
                    mObject.Roll = 0

                    mObject.Angle01 = CSng(str(0))
                    mObject.Angle02 = CSng(str(1))
                    mObject.Angle03 = CSng(str(2))
                    mObject.Angle04 = CSng(str(3))
                    mObject.Angle05 = CSng(str(4))
                    mObject.Angle06 = CSng(str(5))
                    mObject.Angle07 = CSng(str(6))
                    mObject.Angle08 = CSng(str(7))
                    mObject.Angle09 = CSng(str(8))
                    mObject.Angle10 = CSng(str(9))
                    mObject.Angle11 = CSng(str(10))
                    mObject.Angle12 = CSng(str(11))
                Catch
                End Try
            Else
                MessageBox.Show(dataobj.objStatusCode & " :" & dataobj.objStatusDesc, "Error while recording transformation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        ' Redraws the grid so that new values on the object it is editing become visible.
        PropertyGrid1.Refresh()

    End Sub

    ''' <summary>
    ''' Enables toolbar buttons and menu items for the given node. Everything is disabled first, and
    ''' each node type then enables only what applies. btnSetMemory depends on
    ''' PropertyGrid1.SelectedObject, so the result reflects the grid as it is when this runs. A
    ''' Nothing node leaves all actions except possibly btnSetMemory disabled.
    ''' </summary>
    Private Sub SetConditionals(ByVal tvNode As TreeNode)

        btnRecord.Enabled = False
        btnAdd.Enabled = False
        btnRemove.Enabled = False
        cbRobot.Enabled = False
        btnSetMemory.Enabled = Globals.GPLCOMM.IsActive AndAlso Not PropertyGrid1.SelectedObject Is Nothing

        If Not tvNode Is Nothing Then

            Select Case CType(tvNode.Tag, ObjectType)

                Case ObjectType.MotionLocation
                    ' Recording is offered only for locations and only while the controller link
                    ' is active.
                    If Globals.GPLCOMM.IsActive Then btnRecord.Enabled = True
                    btnAdd.Enabled = True
                    btnRemove.Enabled = True

                Case ObjectType.MotionLocationArray
                    If Globals.GPLCOMM.IsActive Then btnRecord.Enabled = True
                    btnAdd.Enabled = True
                    ' A single array element can be added to but not removed.
                    btnRemove.Enabled = False

                ' Root nodes allow adding a new object of their kind but have nothing to remove.
                Case ObjectType.MotionLocationRoot, _
                    ObjectType.MotionProfileRoot, _
                    ObjectType.MotionFrameRoot, _
                    ObjectType.MotionVariableRoot, _
                    ObjectType.MotionVariableStringRoot, _
                    ObjectType.MotionVariableIntegerRoot, _
                    ObjectType.MotionVariableSingleRoot, _
                    ObjectType.MotionVariableDoubleRoot

                    btnAdd.Enabled = True
                    btnRemove.Enabled = False
                Case ObjectType.MotionProfile, ObjectType.MotionFrame

                    btnAdd.Enabled = True
                    btnRemove.Enabled = True

                Case ObjectType.MotionVariable


                    btnAdd.Enabled = True
                    btnRemove.Enabled = True

                Case Else
                    btnRecord.Enabled = False
                    btnAdd.Enabled = False
                    btnRemove.Enabled = False

            End Select
            ' The robot selector is used only for recording, so it follows the Record button.
            cbRobot.Enabled = btnRecord.Enabled
        End If

        ' Menu items mirror the buttons. Rename shares Remove's state, so anything removable can
        ' also be renamed.
        RecordMenuItem.Enabled = btnRecord.Enabled
        AddMenuItem.Enabled = btnAdd.Enabled
        RemoveMenuItem.Enabled = btnRemove.Enabled
        RenameMenuItem.Enabled = btnRemove.Enabled
    End Sub

#End Region


End Class
