' Hosts six numeric value controls that hold one axis's PID tuning values (Kp, Ki, Kd, integrator
' limit, integrator rate and accel feedforward), and moves those values between the screen, text
' files, a copy buffer dialog and an advanced dialog. The host sets the robot and axis through the
' write-only properties, then calls UpdateDisplay so each control re-reads with those indices.
' Save and load use one comma-separated line in a fixed field order, and copy and paste carry the
' same six fields through dlgPIDBuffer.GplPIDobj. Private helpers read or write single data IDs
' through GPLCOMM and report read status through a ByRef code.
Option Strict Off
Option Explicit On
Public Class PIDControl

    Dim noUpdate As Boolean = False         'use this flag to suppress the ValueChanged events when updating the control

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Call InitControl()

    End Sub

    ''' <summary>
    ''' UpdateDisplay applies these robot and axis indices to every value control, and btnMore_Click
    ''' passes them to the advanced dialog; setting them alone changes nothing on screen until
    ''' UpdateDisplay runs.
    ''' </summary>
    Public SelectedRobot As Integer
    Public SelectedAxis As Integer

    Private StartAngle As Integer = 0

    ''' <summary>
    ''' Default step of 0.001, exposed through GPLAdjustAmount.
    ''' </summary>
    Private AdjustAmount As Single = 0.001

    ''' <summary>
    ''' Created along with the control and declared WithEvents so copyBuffer_GplPasteItem receives
    ''' its paste events; one buffer instance lives as long as this control.
    ''' </summary>
    Dim WithEvents copyBuffer As New dlgPIDBuffer
    ''' <summary>
    ''' Created on first use by btnMore_Click and reused after that.
    ''' </summary>
    Dim dlgAdv As dlgPIDadvanced

    Public WriteOnly Property GPLSelectedRobot() As Integer
        Set(ByVal Value As Integer)
            SelectedRobot = Value
        End Set
    End Property
    Public WriteOnly Property GPLSelectedAxis() As Integer
        Set(ByVal Value As Integer)
            SelectedAxis = Value
        End Set
    End Property
    Public Property GPLTitle() As String
        Get
            Return Me.gbPID.Text
        End Get
        Set(ByVal Value As String)
            Me.gbPID.Text = Value
        End Set
    End Property

    Public Property GPLAdjustAmount() As Single
        Get
            Return AdjustAmount
        End Get
        Set(ByVal Value As Single)
            AdjustAmount = Value
        End Set
    End Property

    ''' <summary>
    ''' These text properties use CStr, which formats by the current culture, so on a comma-decimal
    ''' system their text differs from the invariant text written by SavePIDFile.
    ''' </summary>
    Public ReadOnly Property PID_Proportional() As String
        Get
            PID_Proportional = CStr(Me.ID10331.GplValue)
        End Get
    End Property
    Public ReadOnly Property PID_Integral() As String
        Get
            PID_Integral = CStr(Me.ID10332.GplValue)
        End Get
    End Property
    Public ReadOnly Property PID_Derivative() As String
        Get
            PID_Derivative = CStr(Me.ID10333.GplValue)
        End Get
    End Property
    Public ReadOnly Property PID_AccelFF() As String
        Get
            PID_AccelFF = CStr(Me.ID10336.GplValue)
        End Get
    End Property

    Public Sub UpdateDisplay()
        ' Unit2Index is fixed at 0 here, and all six controls get the same robot and axis indices.
        ID10332.Unit1Index = SelectedRobot : ID10332.Unit2Index = 0 : ID10332.ArrayIndex = SelectedAxis
        ID10331.Unit1Index = SelectedRobot : ID10331.Unit2Index = 0 : ID10331.ArrayIndex = SelectedAxis
        ID10333.Unit1Index = SelectedRobot : ID10333.Unit2Index = 0 : ID10333.ArrayIndex = SelectedAxis
        ID10334.Unit1Index = SelectedRobot : ID10334.Unit2Index = 0 : ID10334.ArrayIndex = SelectedAxis
        ID10335.Unit1Index = SelectedRobot : ID10335.Unit2Index = 0 : ID10335.ArrayIndex = SelectedAxis
        ID10336.Unit1Index = SelectedRobot : ID10336.Unit2Index = 0 : ID10336.ArrayIndex = SelectedAxis
        ' All indices are set before any GplUpdate call so each control refreshes against the
        ' newly selected robot and axis rather than the previous one.
        ID10331.GplUpdate() : ID10332.GplUpdate() : ID10333.GplUpdate()
        ID10334.GplUpdate() : ID10335.GplUpdate() : ID10336.GplUpdate()
    End Sub

    Private Sub InitControl()
        Me.GPLAdjustAmount = AdjustAmount 'set adjust amount for the borrowed WizData control
        Me.copyBuffer.Owner = Me.ParentForm
    End Sub

    ''' <summary>
    ''' Uses IsNumeric, so text such as "1.5" or "-2" passes, while "abc" or an empty string shows
    ''' an error box and returns False.
    ''' </summary>
    Private Function ValidateInput(ByVal input As String) As Boolean
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    '============================================================================================================================
    ' Data ID access to GplData objects
    '============================================================================================================================
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        Dim TcpDataID As TcpGplEdit.Communications.DataIDObj        'local copy of object
        ' When no connection is active the method returns without sending anything.
        If Not GPLCOMM.IsActive Then Exit Sub                       'make sure we're open for business
        ' Any exception from building or sending the request is discarded, so the caller gets no
        ' sign that the write failed.
        Try
            'setup new data id object for the tcpClient 
            TcpDataID = New TcpGplEdit.Communications.DataIDObj
            TcpDataID.objDataID = DataID
            TcpDataID.objDataUnit1 = Unit1
            TcpDataID.objDataUnit2 = Unit2
            TcpDataID.objArrayIdx = ArrayIdx
            TcpDataID.objDataValue = Value
            'update the data value 
            GPLCOMM.DataIdPut(TcpDataID)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stt is 0 on success, or -999 with a return of 0 when the get or the integer conversion
    ''' throws; if the connection is inactive the function exits early, returns 0 and leaves Stt as
    ''' the caller set it.
    ''' </summary>
    Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, _
                                   ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        Dim TcpDataID As TcpGplEdit.Communications.DataIDObj        'local copy of object
        If Not GPLCOMM.IsActive Then Exit Function                  'make sure we're open for business
        Try
            'setup new data id object for the tcpClient 
            TcpDataID = New TcpGplEdit.Communications.DataIDObj
            TcpDataID.objDataID = DataID
            TcpDataID.objDataUnit1 = Unit1
            TcpDataID.objDataUnit2 = Unit2
            TcpDataID.objArrayIdx = ArrayIdx
            'get the data value value from the connected client
            GPLCOMM.DataIdGet(TcpDataID)
            Stt = 0 : Return CInt(TcpDataID.objDataValue)       'use return value to convey the result
        Catch ex As Exception
            'keep it simple and handle it close in
            Stt = -999 : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as ReadDataIdInt but converts to Single; Return Nothing yields 0.0 for a
    ''' Single, and an inactive connection also returns 0.0 with Stt untouched.
    ''' </summary>
    Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, _
                                   ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        Dim TcpDataID As TcpGplEdit.Communications.DataIDObj        'local copy of object
        If Not GPLCOMM.IsActive Then Exit Function                  'make sure we're open for business
        Try
            'setup new data id object for the tcpClient 
            TcpDataID = New TcpGplEdit.Communications.DataIDObj
            TcpDataID.objDataID = DataID
            TcpDataID.objDataUnit1 = Unit1
            TcpDataID.objDataUnit2 = Unit2
            TcpDataID.objArrayIdx = ArrayIdx
            'get the data value value from the connected client
            GPLCOMM.DataIdGet(TcpDataID)
            Stt = 0 : Return CSng(TcpDataID.objDataValue)       'use return value to convey the result
        Catch ex As Exception
            'keep it simple and handle it close in
            Stt = -999 : Return Nothing
        End Try
    End Function

    Private Sub cbAmount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Copies the six values on screen into the copy buffer dialog as one GplPIDobj; the dialog is
    ''' shown first and its owner is reset on each click so it stays tied to whichever form
    ''' currently hosts this control.
    ''' </summary>
    Private Sub btnDisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        'set custom buffer
        copyBuffer.Show()
        copyBuffer.Owner = Me.ParentForm
        Dim item As New dlgPIDBuffer.GplPIDobj
        item.Kp = Me.ID10331.GplValue
        item.Ki = Me.ID10332.GplValue
        item.Kd = Me.ID10333.GplValue
        item.Aff = Me.ID10336.GplValue
        item.iLimit = Me.ID10334.GplValue
        item.iRate = Me.ID10335.GplValue
        ' The field mapping here must mirror copyBuffer_GplPasteItem so that a copy followed by a
        ' paste puts each value back into the same control.
        copyBuffer.GplAddItem(item)
    End Sub

    Private Sub saveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveMenuItem.Click
        SavePIDFile()
    End Sub

    Private Sub loadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadMenuItem.Click
        LoadPIDFile()
    End Sub

    ''' <summary>
    ''' Reads a file written by SavePIDFile: one comma-separated line holding Kp, Ki, Kd, integrator
    ''' limit, integrator rate and accel feedforward, in that order.
    ''' </summary>
    Private Sub LoadPIDFile()

        Dim FileName As String
        Dim FileText As String
        Dim FileReader As System.IO.StreamReader
        Dim FileTextConfig() As String

        OpenFileDialog1.Title = "Select a PID tuning data file to load for this axis."
        OpenFileDialog1.Filter = "All Documents (*.*)|*.*|PID Axis File (*.pid)|*.pid"
        OpenFileDialog1.FilterIndex = 2

        If (OpenFileDialog1.ShowDialog() <> DialogResult.Cancel) Then
            FileName = OpenFileDialog1.FileName 'this is the file name

            'read the file into a file stream and convert to text

            Try
                FileReader = System.IO.File.OpenText(FileName)
                FileText = FileReader.ReadToEnd
                FileReader.Close()

                'now tokenize the text, should be comma delimeted list of prop, inte, derv, ...
                'Proportional component, Integration component, Derivative component
                'Accel feedforward value, Integration limiter value, Integration rate value
                'put the data in the proper controls

                FileTextConfig = FileText.Split(CType(",", Char))

                'confirm that this is what you indeed want to do before overwriting the current values
                If MessageBox.Show("This operation will overwrite the current tuning values for this axis." & _
                          ControlChars.CrLf & ControlChars.CrLf & _
                          "Proportional, Kp = " & FileTextConfig(0) & ControlChars.CrLf & _
                          "Integral, Ki = " & FileTextConfig(1) & ControlChars.CrLf & _
                          "Derivative, Kd = " & FileTextConfig(2) & ControlChars.CrLf & _
                          "Accel feedforward = " & FileTextConfig(5) & ControlChars.CrLf & _
                          "Integrator limit = " & FileTextConfig(3) & ControlChars.CrLf & _
                          "Integrator rate limit = " & FileTextConfig(4) & ControlChars.CrLf & _
                          ControlChars.CrLf & "Okay to overwrite?", "Overwrite Values?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    Exit Sub
                End If

                ' Invariant culture makes "." the decimal separator whatever the user's locale,
                ' matching SavePIDFile and keeping decimal commas from clashing with the field
                ' delimiter. Values are assigned one at a time, so a bad fourth field leaves the
                ' first three already overwritten when the error box appears.
                Me.ID10331.GplValue = Convert.ToSingle(FileTextConfig(0), System.Globalization.CultureInfo.InvariantCulture)
                Me.ID10332.GplValue = Convert.ToSingle(FileTextConfig(1), System.Globalization.CultureInfo.InvariantCulture)
                Me.ID10333.GplValue = Convert.ToSingle(FileTextConfig(2), System.Globalization.CultureInfo.InvariantCulture)
                Me.ID10334.GplValue = Convert.ToSingle(FileTextConfig(3), System.Globalization.CultureInfo.InvariantCulture)
                Me.ID10335.GplValue = Convert.ToSingle(FileTextConfig(4), System.Globalization.CultureInfo.InvariantCulture)
                Me.ID10336.GplValue = Convert.ToSingle(FileTextConfig(5), System.Globalization.CultureInfo.InvariantCulture)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error Loading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes the six values as a single invariant-culture, comma-separated line in the field order
    ''' LoadPIDFile expects.
    ''' </summary>
    Private Sub SavePIDFile()

        Dim SaveFileName As String
        Dim SaveFileText As String
        Dim SaveFileWriter As System.IO.StreamWriter = Nothing

        SaveFileDialog1.Title = "Save PID tuning data to axis tune file."
        SaveFileDialog1.Filter = "All Documents (*.*)|*.*|PID Axis File (*.pid)|*.pid"
        SaveFileDialog1.CreatePrompt = False
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.FilterIndex = 2

        If (SaveFileDialog1.ShowDialog() <> DialogResult.Cancel) Then
            Try
                SaveFileName = SaveFileDialog1.FileName 'get the filename

                ' CreateText overwrites an existing file of the same name.
                SaveFileWriter = System.IO.File.CreateText(SaveFileName)
                SaveFileText = Convert.ToString(Me.ID10331.GplValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                SaveFileText = SaveFileText & Convert.ToString(Me.ID10332.GplValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                SaveFileText = SaveFileText & Convert.ToString(Me.ID10333.GplValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                SaveFileText = SaveFileText & Convert.ToString(Me.ID10334.GplValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                SaveFileText = SaveFileText & Convert.ToString(Me.ID10335.GplValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                SaveFileText = SaveFileText & Convert.ToString(Me.ID10336.GplValue, System.Globalization.CultureInfo.InvariantCulture)

                SaveFileWriter.WriteLine(SaveFileText)
                SaveFileWriter.Close()

            Catch ex As Exception
                ' If CreateText itself failed, the writer is still Nothing; otherwise it is closed
                ' inside its own Try so that a second failure cannot hide the original error shown
                ' below.
                If SaveFileWriter IsNot Nothing Then
                    Try
                        SaveFileWriter.Close()
                    Catch
                    End Try
                End If
                MessageBox.Show(ex.Message, "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#Region " Custom Copy Buffer "
    ''' <summary>
    ''' Raised by the copy buffer dialog; writes the pasted set back into the six controls with the
    ''' same field mapping that btnDisk_Click uses.
    ''' </summary>
    Private Sub copyBuffer_GplPasteItem(ByVal item As dlgPIDBuffer.GplPIDobj) Handles copyBuffer.GplPasteItem
        'Paste byte object into pid control
        Me.ID10331.GplValue = item.Kp
        Me.ID10332.GplValue = item.Ki
        Me.ID10333.GplValue = item.Kd
        Me.ID10334.GplValue = item.iLimit
        Me.ID10335.GplValue = item.iRate
        Me.ID10336.GplValue = item.Aff
    End Sub

#End Region

    ''' <summary>
    ''' One advanced dialog instance is kept and reused, and its indices are refreshed on every
    ''' click so it follows the robot and axis currently selected here.
    ''' </summary>
    Private Sub btnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMore.Click
        If dlgAdv Is Nothing Then
            dlgAdv = New dlgPIDadvanced
        End If
        dlgAdv.GPLSetIndex(Me.SelectedRobot, Me.SelectedAxis)
        dlgAdv.Owner = Me.ParentForm
        dlgAdv.Show()
    End Sub

End Class
