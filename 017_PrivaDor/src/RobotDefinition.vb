Imports System.ComponentModel

Public Class RobotDefinition
    Inherits System.Windows.Forms.UserControl
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        initControl()
    End Sub

#End Region

    Public ControlID As Integer = 0    'If more than one rob control on same pane

    ''' <summary>
    ''' Both arrays are indexed by module number, which is also the cbRobKmod item index.
    ''' kModuleMaxJt holds axis counts as strings.
    ''' </summary>
    Public kModuleStr() As String   ' The string names for robot K modules
    Public kModuleMaxJt() As String ' The number of axes there must be
    Private Sub initControl()
        Dim i As Integer
        ReDim kModuleStr(18)  ' The string names for robot K modules
        ReDim kModuleMaxJt(18)  ' The number of axes there must be
        ' ReDim 18 gives 19 slots, modules 0 to 18. Every slot first gets a placeholder name and 4
        ' axes, then the known modules below override them.
        For i = 0 To kModuleStr.Length - 1
            kModuleStr(i) = "Module:" & i & " - *Unknown*"
            kModuleMaxJt(i) = 4
        Next
        kModuleStr(0) = "*Invalid*"
        kModuleStr(1) = "Joint Only"
        kModuleMaxJt(1) = 12
        kModuleStr(2) = "XYZTheta Robot"
        kModuleStr(3) = "XYZ Robot Plus Extra Axis"
        kModuleStr(7) = "Encoder Only"
        kModuleMaxJt(7) = 1
        kModuleStr(4) = "4/5/6 Singl/Dual RPRR"
        kModuleMaxJt(4) = 6
        kModuleStr(5) = "Single/Dual RPR"
        kModuleStr(9) = "Enhanced XYZTheta Robot"
        kModuleStr(13) = "Tip Tilt Table"
        kModuleStr(12) = "4/5/6 PRRR"
        kModuleMaxJt(12) = 6
        kModuleStr(10) = "SCARA Robot"
        kModuleStr(6) = "4 Axis Delta"
        kModuleStr(11) = "5 Axis Take-Out"
        kModuleMaxJt(11) = 5
        kModuleStr(14) = "6 Axis Take-Out"
        kModuleMaxJt(14) = 6
        kModuleStr(15) = "5/6 Articulated Robot"
        kModuleMaxJt(15) = 6
        kModuleStr(16) = "Single or Dual Arm RPR No Elbow"
        kModuleMaxJt(16) = 5

        ' Clearing drops the designer's item list so that item i is always kModuleStr(i).
        ' RobotKModule relies on index equal to module number.
        cbRobKmod.Items.Clear()
        For i = 0 To kModuleStr.Length - 1  ' Add all kine modules
            cbRobKmod.Items.Add(kModuleStr(i))
        Next
        ' This fires cbRobKmod_SelectedIndexChanged inside the constructor and trims cbRobNumAxes
        ' to 1-4. No handler can be attached yet, so the raised event goes nowhere.
        cbRobKmod.SelectedIndex = 2 ' XYZTheta default selected
    End Sub

    Public Event GPLControlChanged(ByVal ID As Integer, ByVal RobotName As String, ByVal RobotKModule As Integer, ByVal NumAxis As Integer)


    Public Property GPLControlID() As Integer
        Get
            Return ControlID
        End Get
        Set(ByVal Value As Integer)
            ControlID = Value
        End Set
    End Property

    <CategoryAttribute("Indentity"), _
        Description("Robot Number"), _
        DefaultValueAttribute(0)> _
    Public Property RobotNumber() As String
        Get
            Return gbSel.Text
        End Get
        Set(ByVal Value As String)
            gbSel.Text = Value
        End Set
    End Property
    Public Property RobotKModule() As Integer
        Get
            Return cbRobKmod.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negatives are ignored and keep the current selection, since module 0 is not
            ' selectable.
            If Value > 0 Then
                cbRobKmod.SelectedIndex = Value
            End If
        End Set
    End Property
    Public Property NumAxis() As Integer
        Get
            ' cbRobNumAxes is editable, so its Text may not hold a number; 0 is returned then.
            Dim n As Integer
            Integer.TryParse(cbRobNumAxes.Text, n)
            Return n
        End Get
        Set(ByVal Value As Integer)
            cbRobNumAxes.Text = Value
        End Set
    End Property
    Public Property RobName() As String
        Get
            Return txtRobName.Text
        End Get
        Set(ByVal Value As String)
            txtRobName.Text = Value
        End Set
    End Property
    Private Sub cbRobKmod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRobKmod.SelectedIndexChanged

        ' Assigning index 2 re-enters this handler, which runs in full before this call continues.
        If cbRobKmod.SelectedIndex = 0 Then
            MessageBox.Show("Cannot select this option.  Defaulting to XYZT.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cbRobKmod.SelectedIndex = 2
        End If
        ' If there is a change in the robot type that is selected we need to adjust
        ' the allowable number of axes.  Adjust the NumAxes control and adjust the nummber
        ' of axes if necessary (if the selected number is greater than the max for the Kode then
        ' set it to the Max.
        Dim mNumAxis As Integer = kModuleMaxJt(cbRobKmod.SelectedIndex)
        Dim i As Integer
        cbRobNumAxes.Items.Clear()
        For i = 1 To mNumAxis
            cbRobNumAxes.Items.Add(CStr(i))
        Next
        ' Example: picking Encoder Only (module 7, max 1) while 4 is shown leaves a list of just
        ' 1, and the text becomes 1.
        If NumAxis > mNumAxis Then
            cbRobNumAxes.Text = mNumAxis
        End If


        RaiseEvent GPLControlChanged(ControlID, RobName, RobotKModule, NumAxis)
    End Sub

    Private Sub txtRobName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRobName.TextChanged
        RaiseEvent GPLControlChanged(ControlID, RobName, RobotKModule, NumAxis)
    End Sub

    ''' <summary>
    ''' Only a list selection reports here. A count typed into the box is not reported until another
    ''' field changes.
    ''' </summary>
    Private Sub cbRobNumAxes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobNumAxes.SelectedIndexChanged
        RaiseEvent GPLControlChanged(ControlID, RobName, RobotKModule, NumAxis)
    End Sub
End Class
