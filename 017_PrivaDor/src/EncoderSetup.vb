''' <summary>
''' A user control that shows one encoder channel's settings and live position, and turns the user's
''' edits into GPLSettingsChanges events. Settings come in through GPLUpdateSettings, which unpacks
''' a packed config integer into the counts, index, config and filter controls. Edits go out through
''' getEncoderConfig, which packs the same layout back, and the key, focus and list handlers raise
''' the event with it. The shared noUpdate flag is set while code fills the controls, so those
''' changes are not echoed back as user edits. GPLUpdatePosition tracks the spacing between latched
''' index positions in LastLatchPos and colors it against counts per revolution.
''' </summary>
Public Class EncoderSetup
    Inherits System.Windows.Forms.UserControl

    Public Event GPLSettingsChanges(ByVal EncRev As Integer, ByVal RevIdx As Integer, ByVal EncCof As Integer)
    ''' <summary>
    ''' True while code is setting controls; every change handler returns early on it, so filling
    ''' the form raises no GPLSettingsChanges.
    ''' </summary>
    Private noUpdate As Boolean = False

    ''' <summary>
    ''' Last latched index seen by GPLUpdatePosition; it starts at 0, so the first nonzero index
    ''' shows a delta equal to its negation.
    ''' </summary>
    Public LastLatchPos As Integer = 0

    Sub New()
        MyBase.New() 'required
        InitializeComponent()

        ' SetFilterType must load the items before cbFilter.SelectedIndex is set, and both
        ' assignments run with noUpdate set so they raise no event.
        noUpdate = True
        SetFilterType()
        cbConfig.SelectedIndex = 0
        cbFilter.SelectedIndex = 0
        UpdateDeltaBackground()
        noUpdate = False
    End Sub

    Private Sub SetFilterType()

        ' The version is read once, when the control is built, while GPLUpdateSettings rereads it
        ' on every call.
        Dim mFPGAVersion As Double = CType(GPLFPGAVersion, Double)

        ' The lists differ in length (15 entries against 8), and their positions are the filter
        ' indices that getEncoderConfig and GPLUpdateSettings map to bit codes, so reordering an
        ' entry changes what is sent.
        If mFPGAVersion >= 2.2 Then  ' GPL-400D( 160MHz Clock- 10x speed)
            cbFilter.Items.Clear()
            cbFilter.Items.AddRange(New Object() {"none", "16.0 MHz", "10.7 Mhz", "8.0 Mhz", "6.4 Mhz", "5.3 Mhz", "4.0 Mhz", "3.2 Mhz", "2.7 Mhz", "2.0 Mhz", "1.6 Mhz", "1.1 Mhz", "0.80 Mhz", "0.64 Mhz", "0.52 Mhz"})
        Else
            cbFilter.Items.Clear()
            cbFilter.Items.AddRange(New Object() {"none", "20 MHz", "10 Mhz", "5 Mhz", "2.5 Mhz", "1.25 Mhz", "0.625 Mhz", "0.3125 Mhz"})
        End If

    End Sub

    Public Property GPLChannelNumber() As String
        Get
            Return lblchannel.Text
        End Get
        Set(ByVal Value As String)
            lblchannel.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Decoding mirrors getEncoderConfig: bits 0-2 pick the config, bit 0x10 enables the filter,
    ''' and the masked bits above it pick the frequency. For example, 0x53 gives config 3, filter
    ''' enabled, code 0x40, so filter index 3.
    ''' </summary>
    Public Sub GPLUpdateSettings(ByVal CntRev As Integer, ByVal RevIdx As Integer, ByVal EncConfig As Integer)
        'Update Screen
        Dim i As Integer
        Dim tmpFilterFreq As Integer

        ' Set first so the selections made below do not fire the change handlers and send the same
        ' settings back.
        noUpdate = True
        Try
            txtCntRev.Text = CntRev
            txtRevIdx.Text = RevIdx

            ' A negative setting marks an absolute encoder: config 8 is shown, the filter is set
            ' to none, and both lists are locked.
            If EncConfig < 0 Then
                '*** Absolute ***
                cbConfig.SelectedIndex = 8
                cbFilter.SelectedIndex = 0
                cbConfig.Enabled = False
                cbFilter.Enabled = False
            Else
                '*** Non Absolute ***
                i = EncConfig And 7  '(Home encoder config select.)
                cbConfig.SelectedIndex = i
                cbConfig.Enabled = True
                cbFilter.Enabled = True
                ' Newer versions use the wider mask 0x1E0 to cover their longer frequency list;
                ' older ones keep 0xE0.
                If CType(GPLFPGAVersion, Double) >= 2.2 Then
                    'filter
                    tmpFilterFreq = EncConfig And &H1E0
                Else
                    tmpFilterFreq = EncConfig And &HE0
                End If

                If ((EncConfig And &H10) = 0) Then 'Filter Disabled.
                    cbFilter.SelectedIndex = 0
                Else
                    If CType(GPLFPGAVersion, Double) >= 2.2 Then
                        Select Case tmpFilterFreq 'Mask for only filter bits.
                            Case &H1A0 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(1A) 
                                cbFilter.SelectedIndex = 14
                            Case &H180
                                cbFilter.SelectedIndex = 13
                            Case &H160
                                cbFilter.SelectedIndex = 12
                            Case &H140
                                cbFilter.SelectedIndex = 11
                            Case &H120
                                cbFilter.SelectedIndex = 10
                            Case &H100
                                cbFilter.SelectedIndex = 9
                            Case &HE0
                                cbFilter.SelectedIndex = 8
                            Case &HC0
                                cbFilter.SelectedIndex = 7
                            Case &HA0
                                cbFilter.SelectedIndex = 6
                            Case &H80
                                cbFilter.SelectedIndex = 5
                            Case &H60
                                cbFilter.SelectedIndex = 4
                            Case &H40
                                cbFilter.SelectedIndex = 3
                            Case &H20
                                cbFilter.SelectedIndex = 2
                            Case &H0
                                cbFilter.SelectedIndex = 1
                            ' An unknown code leaves the filter selection as it was.
                            Case Else
                        End Select
                    Else
                        Select Case tmpFilterFreq 'Mask for only filter bits.
                            Case &HE0
                                cbFilter.SelectedIndex = 8
                            Case &HC0
                                cbFilter.SelectedIndex = 7
                            Case &HA0
                                cbFilter.SelectedIndex = 6
                            Case &H80
                                cbFilter.SelectedIndex = 5
                            Case &H60
                                cbFilter.SelectedIndex = 4
                            Case &H40
                                cbFilter.SelectedIndex = 3
                            Case &H20
                                cbFilter.SelectedIndex = 2
                            Case &H0  '(f/10015 + 1)
                                cbFilter.SelectedIndex = 1 '20 MHz
                            Case Else
                        End Select
                    End If
                End If
            End If
        Catch ex As Exception
            Console.WriteLine("GplUpdateSettings Failed: " + ex.Message)
        End Try

        ' This reset sits outside the Try, so a failed decode still lets the change handlers run
        ' again.
        noUpdate = False
    End Sub

    Public Sub GPLUpdatePosition(ByVal EncoderPos As Integer, ByVal LastIndex As Integer)
        Dim deltaCounts As Integer
        txtPos.Text = EncoderPos
        txtLastIdx.Text = LastIndex

        ' Delta is the previous latch minus the new one, e.g. latch 4000 then index 8000 gives
        ' -4000. A repeated index gives zero and leaves the display and LastLatchPos untouched.
        deltaCounts = LastLatchPos - LastIndex
        If deltaCounts <> 0 Then
            txtDelta.Text = deltaCounts
            UpdateDeltaBackground()
            LastLatchPos = LastIndex
        End If
    End Sub

    Public Sub UpdateDeltaBackground()
        ' Green only when the index spacing equals Cnts/Rev exactly, ignoring the sign. Cnts/Rev
        ' text that is not a number shows yellow.
        Try
            If Math.Abs(CType(txtDelta.Text, Integer)) <> CType(txtCntRev.Text, Integer) Then
                txtDelta.BackColor = Color.LightYellow
            Else
                txtDelta.BackColor = Color.LightGreen
            End If
        Catch ex As Exception
            txtDelta.BackColor = Color.LightYellow
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both text boxes. KeyDown fires before the pressed key reaches the text, so each
    ''' key checks the text as it stood and shows the error for any text that does not convert to
    ''' Integer.
    ''' </summary>
    Private Sub txtCntRev_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCntRev.KeyDown, txtRevIdx.KeyDown
        Dim i As Integer
        If noUpdate Then Exit Sub

        Try
            i = CType(txtCntRev.Text, Integer)
            i = CType(txtRevIdx.Text, Integer)
        Catch ex As Exception
            MessageBox.Show("Invalid Entry", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Only Enter sends the settings; other keys just validate.
        If e.KeyCode = Keys.Enter Then
            RaiseEvent GPLSettingsChanges(CType(txtCntRev.Text, Integer), CType(txtRevIdx.Text, Integer), getEncoderConfig())
        End If
    End Sub

    ''' <summary>
    ''' Leaving either box sends the settings again, so Enter followed by a focus change raises the
    ''' event twice.
    ''' </summary>
    Private Sub txtCntRev_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCntRev.LostFocus, txtRevIdx.LostFocus
        If noUpdate Then Exit Sub

        Try
            ' These conversions only test the text; a failure skips the event and shows the error.
            Dim i As Integer = CType(txtCntRev.Text, Integer)
            i = CType(txtRevIdx.Text, Integer)

            RaiseEvent GPLSettingsChanges(CType(txtCntRev.Text, Integer), CType(txtRevIdx.Text, Integer), getEncoderConfig())
        Catch ex As Exception
            MessageBox.Show("Invalid Entry", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Packs the selections into one setting: bits 0-2 hold the config index, bit 0x10 enables the
    ''' filter, and the bits above it hold the frequency code. For filter index n of 1 or more, the
    ''' code is (n-1)*0x20 plus the enable bit. For example, index 3 gives 0x40 + 0x10 = 0x50.
    ''' An absolute encoder gives -1. GPLUpdateSettings decodes this same layout, so both must
    ''' change together.
    ''' </summary>
    Private Function getEncoderConfig() As Integer
        Dim encconfig As Integer = 0

        'get encoder config index
        encconfig = cbConfig.SelectedIndex
        ' Config index 8 is the absolute encoder, which carries no filter bits.
        If encconfig = 8 Then Return -1 '*** Absolute ***

        'add filter
        Select Case cbFilter.SelectedIndex 'Filter setting.

            Case 0 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=()   'OFF
                encconfig += &H0

            Case 1 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/10016)
                encconfig += &H10 '20Mhz FC = #filter[0000][000][1]

            Case 2 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/4004)
                encconfig += &H30  '10 Mhz

            Case 3 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/2001)+1
                encconfig += &H50 '5 Mhz

            Case 4 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/1001)+1
                encconfig += &H70 '2.5 Mhz

            Case 5 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/501)+1
                encconfig += &H90 '1.25 Mhz

            Case 6 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/251)+1
                encconfig += &HB0 '0.625 Mhz

            Case 7 '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/126)+1
                encconfig += &HD0 '0.3125 Mhz

            Case 8  '#Filter[0000][DaDbDc][0=off,1=On] DaDbDc=(f/101)+1
                encconfig += &HF0

            Case 9 '#Filter 0000 [0=off/1=1on] 1 0 0                           (f/4)+1
                encconfig += &H110
            Case 10 '#Filter 0000 [0=off/1=1on] 1 0 1
                encconfig += &H130
            Case 11 '#Filter 0000 [0=off/1=1on] 1 1 0
                encconfig += &H150
            Case 12 '160 #Filter 0000 [0=off/1=1on] 1 1 1
                encconfig += &H170

            Case 13 '5120 #Filter 0000 [0=off/1=1on] 0 0 0
                encconfig += &H190
            Case 14 '5120 #Filter 0000 [0=off/1=1on] 1 0 1
                encconfig += &H1B0

        End Select

        Return encconfig
    End Function

    ''' <summary>
    ''' A change in either list repacks the whole setting and sends it with the current text box
    ''' values.
    ''' </summary>
    Private Sub cbEncoderSettings_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbConfig.SelectedIndexChanged, cbFilter.SelectedIndexChanged
        If noUpdate Then Exit Sub

        Dim encconfig As Integer = getEncoderConfig()

        Dim cntRev, revIdx As Integer
        ' If either text box does not hold an Integer, nothing is sent, though the list keeps its
        ' new selection.
        Try
            cntRev = CType(txtCntRev.Text, Integer)
            revIdx = CType(txtRevIdx.Text, Integer)
        Catch ex As Exception
            MessageBox.Show("Invalid Entry", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        RaiseEvent GPLSettingsChanges(cntRev, revIdx, encconfig)
    End Sub


End Class
