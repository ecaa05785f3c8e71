' Enumerations and nested definition classes for editing motion objects: profiles, motion
' variables, locations and frames, plus the delegate signatures for the editor's events. The
' ComponentModel attributes on each property (Description, Category, Browsable) control how a
' property grid shows and groups it, and Browsable(False) keeps identity fields out of the grid.
' Both definition classes implement IComparable on a name-based key so that collections of them
' sort by name. Motion variables keep every element as text in one array, and a current index
' selects the element that the grid edits.
Option Strict Off
Option Explicit On

Imports GPL
Imports System.Math
Imports System.Net.Sockets
Imports System.IO

Partial Public Class GplMotionObjectEdit
    Inherits System.Windows.Forms.UserControl

#Region "Enumeration Declarations"

    ''' <summary>
    ''' Members take implicit values 0 through 4 in declaration order, so reordering them changes
    ''' the integer each name maps to.
    ''' </summary>
    Public Enum MotionScurves
        Standard       'No ramp added to acceleration
        SinType1 'acceleration = Sin**2, jerk = Continuous
        SinType2 'acceleration = Sin   , jerk = Opposite sign at either end of ramp
        SinType3 'acceleration = Sin**2, jerk = Jerk Free
        Trapazoid      'Linearly increasing acceleration to acceleration specified
    End Enum

    Enum LocationType
        Cartesian
        Angles
    End Enum

    ''' <summary>
    ''' none is value 0, so an uninitialised field of this type reads as none.
    ''' </summary>
    Enum ConfigType
        none
        Lefty
        Righty
        Above
        Below
    End Enum

    ''' <summary>
    ''' The six members are every ordering of row, column and layer; each has implicit values 0
    ''' through 5.
    ''' </summary>
    Enum FramePalletOrder
        Row_Column_Layer
        Row_Layer_Column
        Column_Row_Layer
        Column_Layer_Row
        Layer_Row_Column
        Layer_Column_Row
    End Enum

    Enum FrameType
        RefFrame
        PalletFrame
    End Enum

    ''' <summary>
    ''' None is declared last with value 3, so a default-initialised field of this type is Coarse,
    ''' not None.
    ''' </summary>
    Enum MotionTolerance
        Coarse
        Fine
        SuperFine
        None
    End Enum

    Enum AppAction
        AddComponent
        RemoveComponent
        Record
        RenameComponent
    End Enum

    ''' <summary>
    ''' varTypeMax shares the value 3 with DoubleVariable, so a loop from 0 To varTypeMax visits all
    ''' four types; adding a type means raising varTypeMax as well.
    ''' </summary>
    Enum varType As Integer
        StringVariable = 0 'Always put lowest index first
        IntegerVariable = 1
        SingleVariable = 2
        DoubleVariable = 3
        varTypeMax = 3
    End Enum

    ''' <summary>
    ''' The four per-type variable roots line up with varType: each equals MotionVariableStringRoot
    ''' (12) plus the matching varType value, for example IntegerVariable 1 gives 13. MaxObjectType
    ''' is an alias of MotionVariableArray (17).
    ''' </summary>
    Enum ObjectType As Integer
        MotionLocationRoot = 0
        MotionLocation = 1
        MotionProfileRoot = 2
        MotionProfile = 3
        MotionFrameRoot = 4
        MotionFrame = 5
        MotionCartesian = 6
        MotionLocationArray = 7
        MotionFrameArray = 8
        MotionProfileArray = 9
        MotionNone = 10
        MotionVariableRoot = 11
        MotionVariableStringRoot = 12
        MotionVariableIntegerRoot = 13
        MotionVariableSingleRoot = 14
        MotionVariableDoubleRoot = 15
        MotionVariable = 16
        MotionVariableArray = 17
        MaxObjectType = 17
    End Enum
#End Region

#Region "Event Declarations"

#End Region

#Region "MotionParameter Class Declarations"

#Region "CartesianLocation Class Declaration"

#End Region

#Region "MotionObjectDefinition Class Declaration"

#End Region

#Region "MotionLocationDefinition Class Declaration"

#End Region

#Region "MotionProfileDefinition Class Declaration"
    Partial Public Class MotionProfileDefinition : Implements IComparable
        'Profile Name used for indexing and searching
        Private mpName As String = "DefaultProfile"

        'Displayed value name

        Private mpSpeed As Integer = 25
        ''' <summary>
        ''' Field initialisers supply the defaults a new profile starts with: speed 25, accel and
        ''' decel 50, ramps 0.1 seconds, InRange 10, not straight-line.
        ''' </summary>
        Private mpSpeed2 As Integer = 0
        Private mpAccel As Integer = 50
        Private mpDecel As Integer = 50
        Private mpAccelRamp As Single = 0.1
        Private mpDecelRamp As Single = 0.1
        Private mpStraight As Boolean = False
        Private mpInRange As Single = 10
        Private mpText As String = ""
        ''' <summary>
        ''' Array index and depth are stored here, but no setter checks that the index stays within
        ''' the depth.
        ''' </summary>
        Private mpArrayIndex As Integer = 0
        Private mpArrayDepth As Integer = 0

        ''' <summary>
        ''' The method is private and reachable only through IComparable, for example from the
        ''' default comparer of List.Sort or Array.Sort. Nothing sorts before every profile, and an
        ''' object of another type makes DirectCast throw InvalidCastException.
        ''' </summary>
        Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

            If obj Is Nothing Then
                Return 1
            End If

            Dim cMpx As MotionProfileDefinition = DirectCast(obj, MotionProfileDefinition)
            ' The key is the name followed by the index padded to three digits, so "Pick" index 2
            ' gives "Pick002" and index 10 gives "Pick010", and they sort in numeric order. Binary
            ' comparison is ordinal and case-sensitive, so "Place001" sorts before "pick001".
            CompareTo = StrComp(Me.ProfileName & Format(Me.Index, "000"), cMpx.ProfileName & Format(cMpx.Index, "000"), CompareMethod.Binary)

        End Function

        ''' <summary>
        ''' Hidden from the grid. This is the name that CompareTo sorts on, and it is separate from
        ''' the displayed Name.
        ''' </summary>
        <System.ComponentModel.Description("This is the name used to reference the Profile during programming"), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity"), _
         System.ComponentModel.Browsable(False)> _
          Public Overloads Property ProfileName() As String
            Get
                ProfileName = mpName
            End Get
            Set(ByVal Value As String)
                mpName = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the display-name field, not ProfileName, so renaming the profile through
        ''' ProfileName leaves this value unchanged.
        ''' </summary>
        <System.ComponentModel.Description("Name of the selected variable."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity")> _
        Public ReadOnly Property Name() As String
            Get
                Name = mpDisplayName
            End Get
        End Property


        <System.ComponentModel.Description("Text field that can be used to describe the object."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity")> _
          Public Property Text() As String
            Get
                Text = mpText
            End Get
            Set(ByVal Value As String)
                mpText = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-write form of the index; Index below returns the same field read-only.
        ''' </summary>
        <System.ComponentModel.Description("Array Index Field (0 if not an array)."), _
          System.ComponentModel.DefaultValue(0), _
          System.ComponentModel.Category("Identity"), _
          System.ComponentModel.Browsable(False)> _
          Public Property ArrayIndex() As Integer
            Get
                ArrayIndex = mpArrayIndex
            End Get
            Set(ByVal Value As Integer)
                mpArrayIndex = Value
            End Set
        End Property

        <System.ComponentModel.Description("Array Depth"), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity"), _
         System.ComponentModel.Browsable(False)> _
          Public Property Arraydepth() As Integer
            Get
                Arraydepth = mpArrayDepth
            End Get
            Set(ByVal Value As Integer)
                mpArrayDepth = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only view of mpArrayIndex, which is the value CompareTo pads into the sort key.
        ''' </summary>
        <System.ComponentModel.DefaultValue(0), _
        System.ComponentModel.Category("Identity"), _
        System.ComponentModel.Browsable(False), _
        System.ComponentModel.Description("Array Index Field (0 if not an array).")> _
        Public ReadOnly Property Index() As Integer
            Get
                Index = mpArrayIndex
            End Get
        End Property

        <System.ComponentModel.Description("Peak motion speed specified as a percentage of the nominal speed."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Motion")> _
         Public Property Speed() As Integer
            Get
                Speed = mpSpeed
            End Get
            Set(ByVal Value As Integer)
                mpSpeed = Value
            End Set
        End Property

        <System.ComponentModel.Description("For future expansion, Not currently used."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Motion")> _
         Public Property Speed2() As Integer
            Get
                Speed2 = mpSpeed2
            End Get
            Set(ByVal Value As Integer)
                mpSpeed2 = Value
            End Set
        End Property

        <System.ComponentModel.Description("Peak motion acceleration specified as a percentage of the nominal acceleration."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Motion")> _
         Public Property Accel() As Integer
            Get
                Accel = mpAccel
            End Get
            Set(ByVal Value As Integer)
                mpAccel = Value
            End Set
        End Property

        <System.ComponentModel.Description("Peak motion deceleration specified as a percentage of the nominal deceleration."), _
          System.ComponentModel.DefaultValue(0), _
          System.ComponentModel.Category("Motion")> _
          Public Property Decel() As Integer
            Get
                Decel = mpDecel
            End Get
            Set(ByVal Value As Integer)
                mpDecel = Value
            End Set
        End Property

        ''' <summary>
        ''' Neither ramp property has a Category attribute, so a property grid lists both under its
        ''' default Misc category.
        ''' </summary>
        <System.ComponentModel.Description("Duration for ramping up to the peak acceleration, specified in seconds."), _
         System.ComponentModel.DefaultValue(0)> _
        Public Property AccelRamp() As Single
            Get
                AccelRamp = mpAccelRamp
            End Get
            Set(ByVal Value As Single)
                mpAccelRamp = Value
            End Set
        End Property

        <System.ComponentModel.Description("Duration for ramping up to the peak deceleration, specified in seconds."), _
         System.ComponentModel.DefaultValue(0)> _
          Public Property DecelRamp() As Single
            Get
                DecelRamp = mpDecelRamp
            End Get
            Set(ByVal Value As Single)
                mpDecelRamp = Value
            End Set
        End Property


        ''' <summary>
        ''' Also has no Category attribute, like the ramp properties.
        ''' </summary>
        <System.ComponentModel.Description("Boolean indicating if the robot is to follow a straight-line path."), _
         System.ComponentModel.DefaultValue(0)> _
        Public Property Straight() As Boolean
            Get
                Straight = mpStraight
            End Get
            Set(ByVal Value As Boolean)
                mpStraight = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as a Single with a default of 10; the setter accepts any value, including
        ''' negatives.
        ''' </summary>
        <System.ComponentModel.Description("Constraint that specifies if the robot should be stopped at the end of the " & _
                                           "motion and when the robot is close enough to the final destination to be " & _
                                           "considered at its final position."), _
         System.ComponentModel.DefaultValue(0)> _
        Public Property InRange() As Single
            Get
                InRange = mpInRange
            End Get
            Set(ByVal Value As Single)
                mpInRange = Value
            End Set
        End Property
    End Class
#End Region

#Region "MotionVariableDefinition Class Declaration"
    ''' <summary>
    ''' Holds one named motion variable whose values are all kept as strings, whatever varType it
    ''' has. A plain variable uses slot 0, and an array uses slots 0 through Arraydepth.
    ''' </summary>
    Public Class MotionVariableDefinition : Implements IComparable
        'Variable Name used for indexing and searching
        Private mvName As String = ""


        'Displayed value name
        Public mvDisplayName As String

        'Type of motion variable
        Private mvType As varType = varType.SingleVariable

        ''' <summary>
        ''' VB ReDim(n) gives n + 1 elements, so the upper bound of this array equals mvArrayDepth.
        ''' </summary>
        Private mvValue() As String

        'Default value                                           
        Private mvDefault As String = "0.00"

        'Is this an array?                                        
        Private mvIsArray As Boolean

        'Array Depth 0 = Single variable
        Private mvArrayDepth As Integer = 0

        'Single variable index
        Private mvIndex As Integer = 0

        ''' <summary>
        ''' Starts with one slot holding "0.00" and type SingleVariable. A later VariableTypeRw
        ''' assignment replaces slot 0 with that type's own default text.
        ''' </summary>
        Public Sub New()
            'Create a variable with array depth 0
            ReDim mvValue(0)
            mvValue(0) = mvDefault
        End Sub

        <System.ComponentModel.Description("Name of the selected variable."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity")> _
         Public ReadOnly Property Name() As String
            Get
                Name = mvDisplayName
            End Get
        End Property

        <System.ComponentModel.Description("The index of the displayed value"), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity"), _
         System.ComponentModel.Browsable(False)> _
         Public Property Index() As Integer
            Get
                ' When the variable is not an array, reads return 0 and writes store 0. For
                ' arrays, callers must keep the value within 0..Arraydepth, because the Value
                ' property indexes mvValue with the stored field directly.
                If mvIsArray Then
                    Index = mvIndex
                Else
                    Index = 0
                End If
            End Get
            Set(ByVal Value As Integer)
                If mvIsArray Then
                    mvIndex = Value
                Else
                    mvIndex = 0
                End If
            End Set
        End Property

        <System.ComponentModel.Description("This is the name used to reference the variable during programming"), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity"), _
         System.ComponentModel.Browsable(False)> _
         Public ReadOnly Property VariableName() As String
            Get
                ' Arrays append the current index, so base name "Pos" at index 3 gives "Pos(3)";
                ' plain variables return the base name alone. CompareTo sorts on this string.
                If mvIsArray Then
                    VariableName = mvName & "(" & CStr(mvIndex) & ")"
                Else
                    VariableName = mvName
                End If
            End Get
        End Property

        <System.ComponentModel.Description("The base name + () if array"), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity"), _
         System.ComponentModel.Browsable(False)> _
         Public ReadOnly Property VariableLabel() As String
            Get
                ' Unlike VariableName, this ignores the current index, so every element of array
                ' "Pos" shares the label "Pos()".
                If mvIsArray Then
                    VariableLabel = mvName & "()"
                Else
                    VariableLabel = mvName
                End If
            End Get
        End Property

        <System.ComponentModel.Description("Base name of variable"), _
         System.ComponentModel.Browsable(False), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity")> _
        Public Overloads Property BaseName() As String
            Get
                BaseName = mvName
            End Get
            Set(ByVal Value As String)
                mvName = Value
            End Set
        End Property

        <System.ComponentModel.Description("Value type"), _
         System.ComponentModel.Browsable(False), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity")> _
        Public ReadOnly Property VariableType() As varType
            Get
                ' Read-only mirror of the type; changing the type, and with it the default value,
                ' goes through VariableTypeRw.
                VariableType = mvType
            End Get
        End Property

        <System.ComponentModel.Description("Read-write variable type"), _
          System.ComponentModel.Browsable(False), _
           System.ComponentModel.DefaultValue(0), _
           System.ComponentModel.Category("Identity")> _
          Public Property VariableTypeRw() As varType
            Get
                VariableTypeRw = mvType
            End Get
            Set(ByVal Value As varType)
                ' Sets the default text per type: "" for String, "0" for Integer and "0.0" for
                ' Single and Double. Only slot 0 is overwritten; other elements keep their old
                ' text. Elements added later by Arraydepth take this new default, so set the type
                ' before growing the array.
                mvType = Value
                Select Case mvType
                    Case varType.StringVariable
                        mvDefault = ""
                    Case varType.IntegerVariable
                        mvDefault = "0"
                    Case Else
                        mvDefault = "0.0"
                End Select
                mvValue(0) = mvDefault
            End Set
        End Property

        ' A category named like its property would hide the property in the categorized grid.
        <System.ComponentModel.Description("Value of variable."), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Variable Value")> _
         Public Overloads Property Value() As String
            Get
                ' Reads the element at mvIndex directly rather than through the Index property.
                Value = mvValue(mvIndex)
            End Get
            Set(ByVal value As String)
                mvValue(mvIndex) = value
            End Set
        End Property

        <System.ComponentModel.Description("Read-write index"), _
         System.ComponentModel.Browsable(False), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity")> _
         Public Overloads Property Value(ByVal index As Integer) As String
            Get
                Value = mvValue(index)
            End Get
            Set(ByVal value As String)
                mvValue(index) = value
            End Set
        End Property

        <System.ComponentModel.Description("Array Depth"), _
         System.ComponentModel.DefaultValue(0), _
         System.ComponentModel.Category("Identity"), _
         System.ComponentModel.Browsable(False)> _
          Public Property Arraydepth() As Integer
            Get
                ' A non-array always reports depth 0, whatever mvArrayDepth holds.
                If mvIsArray Then
                    Arraydepth = mvArrayDepth
                Else
                    Arraydepth = 0
                End If
            End Get
            Set(ByVal Value As Integer)
                ' The setter does nothing unless IsArray is already True, so set IsArray first;
                ' negative depths are also ignored. For example, growing from depth 2 to 5 keeps
                ' slots 0..2 and fills 3..5 with mvDefault. Shrinking from 5 to 2 keeps 0..2,
                ' clamps an index of 4 down to 2, and the fill loop runs from 6 To 2, so it does
                ' nothing.
                If mvIsArray Then
                    If Value < 0 Then Exit Property
                    Dim newDepth As Integer = Value
                    Dim oldDepth As Integer = mvArrayDepth
                    If Value < oldDepth Then
                        Dim errString As String = "Reducing the size of an array will result in data being lost."
                        ' The prompt runs inside the setter, so any code that assigns a smaller
                        ' depth, not only the grid, shows this modal dialog. Cancel leaves the
                        ' array and depth unchanged.
                        If MessageBox.Show(errString, "Are You Sure?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                            Exit Property
                        End If
                    End If
                    ' ReDim Preserve keeps the existing elements up to the new bound and drops any
                    ' beyond it.
                    ReDim Preserve mvValue(newDepth)
                    mvArrayDepth = newDepth
                    If mvIndex > newDepth Then mvIndex = newDepth
                    For i As Integer = oldDepth + 1 To mvArrayDepth
                        mvValue(i) = mvDefault
                    Next
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only the flag changes: mvValue, mvArrayDepth and mvIndex are not resized or reset.
        ''' Clearing the flag makes Index and Arraydepth read 0, but the stored elements remain.
        ''' </summary>
        <System.ComponentModel.Description("Read-write array flag"), _
          System.ComponentModel.DefaultValue(0), _
          System.ComponentModel.Category("Identity"), _
          System.ComponentModel.Browsable(False)> _
         Public Property IsArray() As Boolean
            Get
                IsArray = mvIsArray
            End Get
            Set(ByVal value As Boolean)
                mvIsArray = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing sorts before every variable. An object of another type makes DirectCast throw.
        ''' </summary>
        Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

            If obj Is Nothing Then
                Return 1
            End If

            Dim cMvx As MotionVariableDefinition = DirectCast(obj, MotionVariableDefinition)
            ' The comparison is ordinal on VariableName, so array elements compare character by
            ' character: "Pos(10)" sorts before "Pos(2)" because "1" is less than "2".
            CompareTo = StrComp(Me.VariableName, cMvx.VariableName, CompareMethod.Binary)

        End Function

    End Class
#End Region

#End Region

#Region "Delegate Declarations"
    ''' <summary>
    ''' Results and Stt are passed ByRef, so a handler returns the evaluation text and a status to
    ''' the code that raised the event.
    ''' </summary>
    Public Delegate Sub GPLDebugEvalItemEventHandler(ByVal Item As String, ByVal mode As Integer, ByVal SwitchArg As String, _
                                                   ByRef Results As String, ByRef Stt As Integer)

    ''' <summary>
    ''' Passes the location to move to and the robot selection number.
    ''' </summary>
    Public Delegate Sub GPLJogToRequestEventHandler(ByVal LocObject As MotionLocationDefinition, ByVal selRob As Integer)

    ''' <summary>
    ''' Takes no arguments; a handler gets no detail of what changed.
    ''' </summary>
    Public Delegate Sub GplObjectChangedEventHandler()

#End Region

#Region "Event Declarations"
#End Region

#Region "MotionParameter Class Declarations"

#Region "CartesianLocation Class Declaration"

#End Region

#Region "MotionObjectDefinition Class Declaration"

#End Region

#Region "MotionLocationDefinition Class Declaration"

#End Region

#Region "MotionProfileDefinition Class Declaration"

#End Region

#Region "MotionVariableDefinition Class Declaration"

#End Region

#End Region

#Region "General Subroutine Declarations"

#End Region

End Class
