' Stand-in for the Exocortex.DSP library (complex numbers and the fast Fourier transform).
' Only the members that the program calls are here. The transform itself is handed on to
' MathNet.Numerics, which takes any length, not only powers of two.
'
' Scaling: neither direction is scaled. A forward transform of a sine of amplitude A that fits
' k whole periods into N samples gives modulus A * N / 2 at bin k, and a backward transform
' after a forward one gives the input back multiplied by N. Every caller that goes backward
' rescales the result to its own peak, and one caller takes the voltage spectrum backward and
' the current spectrum forward and compares their moduli, which only agree without scaling.

Option Strict On

Imports MathNet.Numerics.IntegralTransforms
Imports MathNetFourier = MathNet.Numerics.IntegralTransforms.Fourier

Namespace Global.Exocortex.DSP

    ''' <summary>A complex number with double-precision real (Re) and imaginary (Im) parts.</summary>
    Public Structure Complex

        Public Re As Double
        Public Im As Double

        ''' <summary>The absolute value, Sqrt(Re^2 + Im^2).</summary>
        Public Function GetModulus() As Double
            Return Math.Sqrt(Re * Re + Im * Im)
        End Function

        ''' <summary>Re^2 + Im^2.</summary>
        Public Function GetModulusSquared() As Double
            Return Re * Re + Im * Im
        End Function

        ''' <summary>The angle in radians, from -Pi to Pi.</summary>
        Public Function GetArgument() As Double
            Return Math.Atan2(Im, Re)
        End Function

        ''' <summary>A real number as a complex one with Im = 0, so a sample can be assigned
        ''' straight to an element of a Complex array.</summary>
        Public Shared Narrowing Operator CType(value As Double) As Complex
            Dim result As Complex
            result.Re = value
            result.Im = 0
            Return result
        End Operator

    End Structure

    ''' <summary>Direction of the transform: Forward is time to frequency (exponent -i),
    ''' Backward is frequency to time (exponent +i).</summary>
    Public Enum FourierDirection As Integer
        Forward = 1
        Backward = -1
    End Enum

    Public NotInheritable Class Fourier

        Private Sub New()
        End Sub

        ''' <summary>Transforms the first length elements of data in place, without scaling
        ''' in either direction. Elements from length on are left alone.</summary>
        Public Shared Sub FFT(data As Complex(), length As Integer, direction As FourierDirection)
            If length = 0 Then Return

            Dim re(length - 1) As Double
            Dim im(length - 1) As Double
            For i As Integer = 0 To length - 1
                re(i) = data(i).Re
                im(i) = data(i).Im
            Next

            If direction = FourierDirection.Forward Then
                MathNetFourier.Forward(re, im, FourierOptions.NoScaling)
            Else
                MathNetFourier.Inverse(re, im, FourierOptions.NoScaling)
            End If

            For i As Integer = 0 To length - 1
                data(i).Re = re(i)
                data(i).Im = im(i)
            Next
        End Sub

    End Class

End Namespace
