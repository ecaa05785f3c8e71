' Stands in for the Windale Transform library (Windale.Transform.TransformNET), which cannot be had:
' only the two calls that the FFT window makes. DFT gives the discrete Fourier transform of real
' samples (row 0 real parts, row 1 imaginary parts, one column per frequency bin) and Gain the
' magnitude of each bin. The transform itself is MathNet.Numerics' FFT.
Imports System.Numerics
Imports MathNet.Numerics.IntegralTransforms

Namespace Windale.Transform

    Public Class TransformNET

        Public Sub DFT(ByVal samples() As Double, ByRef result(,) As Double)
            Dim n As Integer = samples.Length
            Dim bins(n - 1) As Complex
            For i As Integer = 0 To n - 1
                bins(i) = New Complex(samples(i), 0)
            Next
            ' Matlab convention: exponent -1 and no scaling on the forward transform.
            If n > 0 Then Fourier.Forward(bins, FourierOptions.Matlab)
            ReDim result(1, n - 1)
            For i As Integer = 0 To n - 1
                result(0, i) = bins(i).Real
                result(1, i) = bins(i).Imaginary
            Next
        End Sub

        Public Sub Gain(ByVal result(,) As Double, ByRef gains() As Double)
            Dim n As Integer = result.GetLength(1)
            ReDim gains(n - 1)
            For i As Integer = 0 To n - 1
                gains(i) = Math.Sqrt(result(0, i) * result(0, i) + result(1, i) * result(1, i))
            Next
        End Sub

    End Class

End Namespace
