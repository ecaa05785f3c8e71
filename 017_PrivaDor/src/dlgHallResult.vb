' Shows one row per result in a list view, with an entered value, an actual value and a PASS or
' FAIL cell, and colours each row by outcome.
Imports System.Resources

Public Class dlgHallResult


    Public Class ResultObject
        Public HallInputEntered As String
        Public HallInputActual As String
        Public HallInputStt As Boolean
    End Class

    ''' <summary>
    ''' The row at index must already exist, since each call appends three subitems, so calling
    ''' twice for a row adds duplicate columns.
    ''' </summary>
    Public Sub GPLSetData(ByVal index As Integer, ByVal ResultObj As dlgHallResult.ResultObject)

        lvResults.Items(index).SubItems.Add(ResultObj.HallInputEntered)
        lvResults.Items(index).SubItems.Add(ResultObj.HallInputActual)

        If ResultObj.HallInputStt = True Then
            lvResults.Items(index).SubItems.Add("PASS")
            lvResults.Items(index).BackColor = Color.LightGreen
        Else
            lvResults.Items(index).SubItems.Add("FAIL")
            lvResults.Items(index).BackColor = Color.LightYellow
        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Sets the result before closing, so a ShowDialog caller gets OK back.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
