''' <summary>
''' Collects a project name and a storage location (PC, memory or flash) in a Windows Forms dialog,
''' and the caller reads them back through properties after the dialog closes with OK. Keystrokes
''' are filtered so that spaces become underscores and listed punctuation is dropped. The Add button
''' stays disabled while the name box is empty, and that also gates the Enter key. Before showing
''' the dialog, the caller can set the title and the name, and can use IsOnLine to enable or disable
''' the memory and flash choices. GetResourceType turns the checked button into a Resource code.
''' </summary>
Public Class dlgAddProject
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Wizard step for btnAdd_Click: at 1 the click moves from gb1 to gb2, and at 2 it closes the
    ''' dialog.
    ''' </summary>
    Dim StepNumber As Int32 = 1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Function GetFileName() As String
        ' Returns the box text as typed, with no case change or trimming.
        Return txtProjectName.Text
    End Function

    Public Property SetTitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public Property SetProjectName() As String
        Get
            Return GetFileName()
        End Get
        Set(ByVal Value As String)
            ' Setting Text raises TextChanged, so a non-empty value here also enables btnAdd.
            txtProjectName.Text = Value
        End Set
    End Property


    Public Property IsMemory() As Boolean
        Get
            Return rbMemory.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Property IsFlash() As Boolean
        Get
            Return rbFlash.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property


    Public Property IsPC() As Boolean
        Get
            Return rbPC.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property


    Public Property IncludeCodeModule() As Boolean
        Get
            Return chkCodeModule.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Property IncludeObjectModule() As Boolean
        Get
            Return chkObjectModule.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property


    Public Property IsOnLine() As Boolean
        Get
        End Get
        Set(ByVal Value As Boolean)
            ' Memory and flash can be chosen only when Value is True; rbPC is checked whichever
            ' Value is passed.
            rbFlash.Enabled = Value
            rbMemory.Enabled = Value
            If Value = True Then
                rbPC.Checked = True
            Else
                rbPC.Checked = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Resource.PFileLocal (3) for PC, PFileMemory (5) for memory and PFileFlash (4) for
    ''' flash, checked in that order. With no button checked, the getter reaches End Get and returns 0.
    ''' </summary>
    Public ReadOnly Property GetResourceType() As Integer
        Get
            If rbPC.Checked = True Then
                Return Resource.PFileLocal
            ElseIf rbMemory.Checked = True Then
                Return Resource.PFileMemory
            ElseIf rbFlash.Checked = True Then

                Return Resource.PFileFlash
            End If

        End Get
    End Property


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Because StepNumber is set to 2 first, each click takes the Case 2 branch. The Case 1
        ' panel swap is reached only with StepNumber at 1.
        StepNumber = 2

        Select Case StepNumber
            Case 1
                gb1.Visible = False
                gb1.SendToBack()
                gb2.Visible = True
                gb2.BringToFront()
                btnAdd.Text = "Finish"
                StepNumber += 1

            Case 2
                ' Setting DialogResult before Close makes ShowDialog return OK, so the caller
                ' knows it may read the properties.
                Me.DialogResult = DialogResult.OK
                Me.Close()
        End Select
    End Sub

    Private Sub txtProjectName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProjectName.TextChanged
        ' An empty name disables btnAdd, and KeyDown checks Enabled, so neither a click nor Enter
        ' can finish without a name.
        If Me.txtProjectName.Text.Length = 0 Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter calls the click handler directly, but only while btnAdd is
    ''' enabled.
    ''' </summary>
    Private Sub txtProjectName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProjectName.KeyDown
        If e.KeyCode = Keys.Enter AndAlso btnAdd.Enabled Then
            btnAdd_Click(sender, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled stops the typed character from reaching the box. A space adds an underscore
    ''' at the caret, replacing any selected text.
    ''' </summary>
    Private Sub txtProjectName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProjectName.KeyPress
        If e.KeyChar = " " Then

            txtProjectName.SelectedText = "_"
            e.Handled = True


        End If

        ' InStr gives a 1-based position and 0 when the character is absent, so any key character
        ' found in this set is swallowed. Letters, digits and a typed underscore are not in the
        ' set and still pass.
        Dim str As String = "!@#$%^&*():;'|\=+-~`,.<>*-+{}[]"
        If InStr(str, e.KeyChar.ToString()) > 0 Then
            e.Handled = True
        End If


    End Sub
End Class
