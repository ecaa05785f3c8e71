''' <summary>
''' A small borderless window that the robot configuration wizard places beside a data grid while
''' the mouse rests on it: the controller model of each node found (GPLModel), which decides the
''' amplifier types that fit.
''' </summary>
Public Class dlgHoverInfo
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        BackColor = SystemColors.Info
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Dim info As String = ""
        For i As Integer = 0 To GPLModel.Length - 1
            If Not String.IsNullOrEmpty(GPLModel(i)) Then info &= vbCrLf & "Node " & (i + 1) & ": " & GPLModel(i)
        Next
        If info.Length = 0 Then info = vbCrLf & "No node model known."
        Dim lbl As New Label With {.Text = "Node controller models:" & info, .AutoSize = True, .Location = New Point(4, 4)}
        Controls.Add(lbl)
        ClientSize = New Size(Math.Max(200, lbl.PreferredSize.Width + 8), lbl.PreferredSize.Height + 8)
    End Sub

    ''' <summary>Shown while the mouse rests on the grid, it takes no focus from the wizard.</summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
