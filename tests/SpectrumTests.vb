' The rules that the pictures rest on, checked against values computed here two ways.
Public Class SpectrumTests

    Private Shared Function LargestRe(v As Double, k As Double) As Double
        Return mKdV_spectrum.Spectrum(v, k).Max(Function(l) Math.Abs(l.Real))
    End Function

    <Fact>
    Public Sub WavesWithKAboveOneHaveTheirSpectrumOnTheImaginaryAxis()
        For Each k In {1.01, 1.25, 2.0}
            Assert.True(LargestRe(2 * k * k - 1, k) < 0.000001)
        Next
    End Sub

    <Theory>
    <InlineData(0.85, 0.585)>
    <InlineData(0.5, 0.325)>
    Public Sub WavesWithKBelowOneHaveUnstableEigenvalues(k As Double, largest As Double)
        Assert.InRange(LargestRe(2 * k * k - 1, k), largest - 0.001, largest + 0.001)
    End Sub

    ' lambda = a^3 lambda1 with a = sqrt(V / (2k^2 - 1)), for V > 0 and for V < 0.
    <Theory>
    <InlineData(5.0, 0.85)>
    <InlineData(-7.5, 0.5)>
    Public Sub SpeedScalesTheSpectrumByACubed(v As Double, k As Double)
        Dim a3 = Math.Pow(v / (2 * k * k - 1), 1.5)
        Assert.Equal(a3 * LargestRe(2 * k * k - 1, k), LargestRe(v, k), a3 * 0.000001)
    End Sub

End Class
