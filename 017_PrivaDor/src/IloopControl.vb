' Hosts a user control that shows two loop tuning values, Kp and Kv, for one robot axis, held in
' the bound controls ID10656 and ID10657. Callers set the robot and axis, then call UpdateDisplay
' so both controls point at that element and refresh. The two values can be saved to or loaded
' from a comma-separated text file. They can also be sent to a shared buffer dialog, whose paste
' event writes values back into the controls. Helpers do single reads and writes over GPLCOMM and
' skip the request when the link is not active.
Option Strict Off
Option Explicit On 

Public Class IloopControl
	''' <summary>
	''' SelectedRobot and SelectedAxis take effect only on the next UpdateDisplay call, so setting
	''' them alone does not change what is shown.
	''' </summary>
	Public SelectedRobot As Integer
	Public SelectedAxis As Integer
	Dim noUpdate As Boolean = False
	Dim StartAngle As Integer = 0
	''' <summary>
	''' The default step is 0.001 and can be read or replaced through GPLAdjustAmount.
	''' </summary>
	Dim AdjustAmount As Single = 1.0E-03 'adjust in degrees per trig
	''' <summary>
	''' One dialog instance is created with the control and reused on every btnDisk click, and
	''' WithEvents lets copyBuffer_GplPasteItem receive its paste event.
	''' </summary>
	Private WithEvents copyBuffer As dlgIloopBuffer = New dlgIloopBuffer

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call
		Call InitControl()
	End Sub
	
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
			Return gbIloop.Text
		End Get
		Set(ByVal Value As String)
			gbIloop.Text = Value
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
	
	Public ReadOnly Property Iloop_Proportional() As String
		Get
			Return ID10656.GplValue
		End Get
	End Property
	
	Public ReadOnly Property Iloop_Damping() As String
		Get
			Return ID10657.GplValue
		End Get
	End Property
	
	''' <summary>
	''' Both controls use the robot as Unit1, 0 as Unit2 and the axis as the array index, which must
	''' be set before GplUpdate. For example, robot 1 and axis 3 make both controls read element 3
	''' under unit 1.
	''' </summary>
	Public Sub UpdateDisplay()
		ID10656.Unit1Index = SelectedRobot
		ID10656.Unit2Index = 0
		ID10656.ArrayIndex = SelectedAxis
		ID10657.Unit1Index = SelectedRobot
		ID10657.Unit2Index = 0
		ID10657.ArrayIndex = SelectedAxis
		ID10656.GplUpdate()
		ID10657.GplUpdate()
	End Sub
	
	Private Sub InitControl()
		' Goes through the property setter, so any logic later added to that setter also runs once
		' at construction.
		GPLAdjustAmount = AdjustAmount
	End Sub
	
	''' <summary>
	''' Uses IsNumeric, so text such as "abc" shows an error box and returns False, while "1.5"
	''' returns True.
	''' </summary>
	Private Function ValidateInput(ByVal input As String) As Boolean
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function
	
	''' <summary>
	''' Fills a DataIDObj with the ID, both units, the index and the value, then sends it with
	''' DataIdPut. Exceptions are caught and dropped, so the caller gets no result either way.
	''' </summary>
	Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
		If GPLCOMM.IsActive Then
            Try
                Dim wdd As New TcpGplEdit.Communications.DataIDObj
                wdd.objDataID = DataID
                wdd.objDataUnit1 = Unit1
                wdd.objDataUnit2 = Unit2
                wdd.objArrayIdx = ArrayIdx
                wdd.objDataValue = Value
                GPLCOMM.DataIdPut(wdd)
            Catch ex As Exception
            End Try
        End If
	End Sub
	
	''' <summary>
	''' Addresses the value the same way as WriteDataID, then fetches it with DataIdGet. On success
	''' Stt is 0 and the value is converted to Integer; on an exception Stt is -999 and 0 is
	''' returned. Stt is not touched when the link is inactive.
	''' </summary>
	Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
		If GPLCOMM.IsActive Then
            Try
                Dim rdr As New TcpGplEdit.Communications.DataIDObj
                rdr.objDataID = DataID
                rdr.objDataUnit1 = Unit1
                rdr.objDataUnit2 = Unit2
                rdr.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(rdr)
                Stt = 0
                Return rdr.objDataValue
            Catch ex As Exception
                Stt = -999
                Return 0
            End Try
        End If
	End Function
	
	''' <summary>
	''' Works the same as ReadDataIdInt but converts the value to Single.
	''' </summary>
	Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
		If GPLCOMM.IsActive Then
            Try
                Dim rdr As New TcpGplEdit.Communications.DataIDObj
                rdr.objDataID = DataID
                rdr.objDataUnit1 = Unit1
                rdr.objDataUnit2 = Unit2
                rdr.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(rdr)
                Stt = 0
                Return rdr.objDataValue
            Catch ex As Exception
                Stt = -999
                Return 0.0#
            End Try
        End If
	End Function
	
	Private Sub cbAmount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	
	
	Private Sub LoadFile()
		OpenFileDialog1.Title = "Select a iLoop tuning data file to load for this axis."
		OpenFileDialog1.Filter = "All Documents (*.*)|*.*|iLoop Tune File (*.ilp)|*.ilp"
		' FilterIndex is 1-based, so 2 selects the iLoop *.ilp pair.
		OpenFileDialog1.FilterIndex = 2
		
		Dim dr As DialogResult = OpenFileDialog1.ShowDialog()
		If dr = DialogResult.Cancel Then
			Exit Sub
		End If
		
		Dim FileName As String = OpenFileDialog1.FileName
		Try
			Dim sr As IO.StreamReader = IO.File.OpenText(FileName)
			Dim input As String = sr.ReadToEnd()
			sr.Close()

			'' Use comma (,) as delimiter.
			Dim delimStr As String = ","
			Dim delimiter() As Char = delimStr.ToCharArray()
			Dim words() As String

			'' Split the string at the delimiters.
			words = input.Split(delimiter)

			Dim msg As String = "This operation will overwrite the tuning values for this axis." & vbNewLine & vbNewLine
			' A file with no comma leaves words with one entry, so words(1) throws and the catch
			' below reports it before anything is written.
			msg &= "Current loop proportional, Kp = " & words(0) & vbNewLine
			msg &= "Current loop damping, Kv = " & words(1) & vbNewLine & vbNewLine
			msg &= "Okay to overwrite?"
			Dim answer As DialogResult = MessageBox.Show(msg, "Overwrite Values?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If answer = DialogResult.No Then
                Exit Sub
            End If

            ' Values are assigned only after the user answers Yes. A CSng failure on the second
            ' field happens after the first value has already been set.
            ID10656.GplValue = CSng(words(0))
            ID10657.GplValue = CSng(words(1))

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error Loading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub SaveFile()
		SaveFileDialog1.Title = "Save iLoop tuning data to axis tune file."
		SaveFileDialog1.Filter = "All Documents (*.*)|*.*|iLoop Tune File (*.ilp)|*.ilp"
		SaveFileDialog1.CreatePrompt = False
		SaveFileDialog1.CheckPathExists = True
		SaveFileDialog1.AddExtension = True
		SaveFileDialog1.FilterIndex = 2
		
		Dim dr As DialogResult = SaveFileDialog1.ShowDialog()
		If dr = DialogResult.Cancel Then
			Exit Sub
		End If
		
		Try
			Dim sw As IO.StreamWriter = IO.File.CreateText(SaveFileDialog1.FileName)
			' Writes one line in the "Kp,Kv" form that LoadFile splits back apart.
			Dim output As String = ID10656.GplValue & ","
			output &= ID10657.GplValue
			sw.WriteLine(output)
			sw.Close()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub saveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveMenuItem.Click
		SaveFile()
		
	End Sub
	
	Private Sub loadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadMenuItem.Click
		LoadFile()
		
	End Sub
	
	Private Sub btnDisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisk.Click
		' Shows the buffer dialog owned by the form holding this control, then adds a snapshot of
		' the two current values.
		copyBuffer.Show()
		copyBuffer.Owner = Me.ParentForm
		
		Dim obj As New dlgIloopBuffer.GplIloopObj
		obj.Kp = ID10656.GplValue
		obj.Kv = ID10657.GplValue
		copyBuffer.GplAddItem(obj)
		
	End Sub
	
	''' <summary>
	''' Writes a pasted buffer item back into the two controls.
	''' </summary>
	Private Sub copyBuffer_GplPasteItem(ByVal item As dlgIloopBuffer.GplIloopObj) Handles copyBuffer.GplPasteItem
		ID10656.GplValue = item.Kp
		ID10657.GplValue = item.Kv
	End Sub

End Class
