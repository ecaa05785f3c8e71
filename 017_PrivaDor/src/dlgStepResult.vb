''' <summary>
''' A dialog that shows the results of a check on three values. The caller fills a ResultObject and
''' passes it to GPLSetData, which writes each value into an existing list row. GPLSetGraphData
''' passes two arrays to the graph control, and OnPaint redraws that graph each time the form
''' paints.
''' </summary>
Public Class dlgStepResult

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Properties "
    ''' <summary>
    ''' For each of three checks, this holds the entered value, the actual value and a status flag,
    ''' where True shows as PASS.
    ''' </summary>
    Public Class ResultObject
        Public ComSignEntered As String
        Public ComSignActual As String
        Public ComSignStt As Boolean
        Public PolePairEntered As Integer
        ''' <summary>
        ''' Because this is a Single, CStr may show a fraction, such as 3.5.
        ''' </summary>
        Public PolePairActual As Single
        Public PolePairStt As Boolean
        Public CntsPerCycleEntered As Integer
        Public CntsPerCycleActual As Integer
        Public CntsPerCycleStt As Boolean
    End Class
#End Region

#Region " Methods "
    Public Sub GPLSetGraphData(ByVal Labels() As Single, ByVal Results() As Single)
        Precise2dGraph1.gplDrawGraph(Labels, Results)
    End Sub

    ''' <summary>
    ''' Expects lvResults to already hold at least three items: row 0 for ComSign, row 1 for
    ''' PolePair and row 2 for CntsPerCycle. Sub-items are appended, so a second call adds more
    ''' columns instead of replacing the first ones.
    ''' </summary>
    Public Sub GPLSetData(ByVal ResultObj As ResultObject)

        With lvResults

            'Add Data
            .Items(0).SubItems.Add(ResultObj.ComSignEntered)
            .Items(0).SubItems.Add(ResultObj.ComSignActual)

            If ResultObj.ComSignStt = True Then
                .Items(0).SubItems.Add("PASS")
                .Items(0).BackColor = Color.LightGreen
            Else
                .Items(0).SubItems.Add("FAIL")
                .Items(0).BackColor = Color.LightYellow
            End If

            .Items(1).SubItems.Add(CStr(ResultObj.PolePairEntered))
            .Items(1).SubItems.Add(CStr(ResultObj.PolePairActual))

            If ResultObj.PolePairStt = True Then
                .Items(1).SubItems.Add("PASS")
                .Items(1).BackColor = Color.LightGreen
            Else
                .Items(1).SubItems.Add("FAIL")
                .Items(1).BackColor = Color.LightYellow
            End If

            .Items(2).SubItems.Add(CStr(ResultObj.CntsPerCycleEntered))
            .Items(2).SubItems.Add(CStr(ResultObj.CntsPerCycleActual))

            If ResultObj.CntsPerCycleStt = True Then
                .Items(2).SubItems.Add("PASS")
                .Items(2).BackColor = Color.LightGreen
            Else
                .Items(2).SubItems.Add("FAIL")
                .Items(2).BackColor = Color.LightYellow
            End If
        End With
    End Sub
#End Region

#Region " Event Procedures "
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult before closing returns OK to the code that called ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Precise2dGraph1.gplRefresh()
    End Sub
#End Region

End Class
