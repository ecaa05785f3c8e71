''' <summary>A label whose text (GplSetLabel) reads bottom to top, for a graph's y axis.</summary>
Public Class VerticleLabel
    Inherits Control

    Public Property GplSetLabel() As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim size As SizeF = e.Graphics.MeasureString(Text, Font)
        ' The origin moves so that the rotated text is centred: after the -90° turn, the text's
        ' width runs upward and its height runs across the control.
        e.Graphics.TranslateTransform((Width - size.Height) / 2, (Height + size.Width) / 2)
        e.Graphics.RotateTransform(-90)
        Using b As New SolidBrush(ForeColor)
            e.Graphics.DrawString(Text, Font, b, 0, 0)
        End Using
    End Sub
End Class
