' Writes the pictures that the form loads: the spectrum of each periodic travelling wave of the
' focusing mKdV equation u_t + 6u^2 u_x + u_xxx = 0 in the five plot windows of the scale buttons,
' and the error picture of each window. Usage: mKdVspectrum.exe <folder>; files already there are
' skipped.
Public Module mKdV_spectrum

    ' The plot window of each scaleF: Re and Im of lambda each run from -s/2 to s/2.
    ReadOnly windows As Double() = {10, 20, 40, 400, 4000}

    ' The bands of rangeCalc as rangeF, lowest and highest vBar, lowest and highest kBar.
    ReadOnly bands As Integer()() = {New Integer() {0, 41, 80, 74, 99}, New Integer() {1, 0, 39, 1, 66},
                                     New Integer() {2, 41, 80, 101, 200}}

    Sub Main(args As String())
        WritePictures(args(0), {0, 1, 2, 3, 4})
    End Sub

    ' Writes the five error pictures and every picture of the given scales that the folder lacks.
    Public Sub WritePictures(folder As String, scaleFs As Integer())
        Directory.CreateDirectory(folder)
        For scaleF = 0 To 4
            Dim errorFile = Path.Combine(folder, "img" & (15 + scaleF) & "error.png")
            If Not File.Exists(errorFile) Then DrawPicture(errorFile, scaleF, Nothing)
        Next
        Dim work = From band In bands From kBar In Enumerable.Range(band(3), band(4) - band(3) + 1)
                   Select band, kBar
        Parallel.ForEach(work, New ParallelOptions With {.MaxDegreeOfParallelism = Environment.ProcessorCount},
                         Sub(w) WriteK(folder, w.band(0), w.kBar, Enumerable.Range(w.band(1), w.band(2) - w.band(1) + 1).ToArray, scaleFs))
    End Sub

    ' Writes the pictures of one kBar in band rangeF for the given vBars and scales. The a = 1
    ' spectrum is computed once, and only if a picture is missing; each V scales it by a^3.
    Public Sub WriteK(folder As String, rangeF As Integer, kBar As Integer, vBars As Integer(), scaleFs As Integer())
        Dim k As Decimal = kBar / 100
        Dim lambdas1 As List(Of Complex) = Nothing
        For Each vBar In vBars
            Dim v As Decimal = (vBar - 40) / 2
            For Each scaleF In scaleFs
                ' Named as UpdateImage names it, e.g. "img13V5.5k1.25.png".
                Dim picture = Path.Combine(folder, "img" & (5 * rangeF + scaleF).ToString("00") & "V" &
                                        v.ToString(Globalization.CultureInfo.InvariantCulture) & If(vBar Mod 2 = 0, ".0", "") & "k" &
                                        k.ToString(Globalization.CultureInfo.InvariantCulture) & If(kBar = 200, ".0", "") & ".png")
                If File.Exists(picture) Then Continue For
                If lambdas1 Is Nothing Then lambdas1 = Spectrum(2 * k * k - 1, k)
                Dim a3 = Math.Pow(v / (2 * k * k - 1), 1.5)
                DrawPicture(picture, scaleF, lambdas1.Select(Function(l) l * a3))
            Next
        Next
    End Sub

    ' The eigenvalues lambda of lambda W = d/dy[(V - 6U^2) W - W''] about U(y) = a k cn(a y; k),
    ' a = sqrt(V / (2k^2 - 1)), by Hill's method: 2 modes + 1 Fourier modes for each of mus Floquet
    ' exponents mu in (-pi/T, pi/T]. mus is odd to keep mu off 0, where the zero eigenvalue is
    ' defective and round-off would move it off the imaginary axis.
    Public Function Spectrum(v As Double, k As Double) As List(Of Complex)
        Const modes = 20, samples = 256, mus = 151
        Dim a = Math.Sqrt(v / (2 * k * k - 1))
        ' U^2 has period 2K(k) / a for k < 1; for k > 1, cn(z; k) = dn(k z; 1/k), so U^2 has
        ' period 2K(1/k) / (a k).
        Dim m = If(k < 1, k, 1 / k), stretch = If(k < 1, 1, k)
        Dim seq = Landen(m)
        Dim T = Math.PI / (seq(0).Last * a * stretch)
        Dim f(samples - 1) As Double
        For s = 0 To samples - 1
            Dim sn = JacobiSn(a * stretch * T * s / samples, seq)
            ' cn^2 = 1 - sn^2 and dn^2 = 1 - m^2 sn^2: no quotient, so nothing is 0/0 at the quarter period.
            Dim u1Squared = If(k < 1, k * k * (1 - sn * sn), k * k - sn * sn)
            f(s) = v - 6 * a * a * u1Squared
        Next
        ' f is even, so its Fourier coefficients are real.
        Dim fj(2 * modes) As Double
        For j = 0 To 2 * modes
            For s = 0 To samples - 1
                fj(j) += f(s) * Math.Cos(2 * Math.PI * j * s / samples) / samples
            Next
        Next
        Dim lambdas As New List(Of Complex)
        For i = 1 To mus
            Dim mu = Math.PI / T * (2 * i / mus - 1)
            Dim q = Enumerable.Range(-modes, 2 * modes + 1).Select(Function(n) mu + 2 * Math.PI * n / T).ToArray
            Dim B = Matrix(Of Double).Build.Dense(q.Length, q.Length,
                        Function(r, c) q(r) * (If(r = c, q(r) * q(r), 0) + fj(Math.Abs(r - c))))
            lambdas.AddRange(B.Evd().EigenValues.Select(Function(e) Complex.ImaginaryOne * e))
        Next
        Return lambdas
    End Function

    ' The descending Landen sequence of modulus m < 1: the lists a_n and c_n of the
    ' arithmetic-geometric mean, with K(m) = pi / (2 a_N).
    Function Landen(m As Double) As List(Of Double)()
        Dim aList As New List(Of Double) From {1}, cList As New List(Of Double) From {m}
        Dim b = Math.Sqrt(1 - m * m)
        Do While cList.Last > 0.000000000000001
            Dim aN = aList.Last
            cList.Add((aN - b) / 2)
            aList.Add((aN + b) / 2)
            b = Math.Sqrt(aN * b)
        Loop
        Return {aList, cList}
    End Function

    ' sn(u; m) by the arithmetic-geometric mean, from the Landen sequence of m.
    Function JacobiSn(u As Double, seq As List(Of Double)()) As Double
        Dim aList = seq(0), cList = seq(1)
        Dim last = cList.Count - 1
        Dim phi = 2 ^ last * aList(last) * u
        For n = last To 1 Step -1
            phi = (phi + Math.Asin(cList(n) / aList(n) * Math.Sin(phi))) / 2
        Next
        Return Math.Sin(phi)
    End Function

    ' A 640x480 picture of the window of scaleF: white, grey axes through 0 and a dark dot for each
    ' eigenvalue inside it; with no eigenvalues, the line that no wave exists.
    Sub DrawPicture(picture As String, scaleF As Integer, lambdas As IEnumerable(Of Complex))
        Dim s = windows(scaleF)
        Using bmp As New Bitmap(640, 480), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.DrawLine(Pens.Gray, 0, 240, 640, 240)
            g.DrawLine(Pens.Gray, 320, 0, 320, 480)
            If lambdas Is Nothing Then
                Using font As New Font(FontFamily.GenericSansSerif, 16)
                    g.DrawString("No periodic wave exists for this V and k.", font, Brushes.Black, 20, 20)
                End Using
            Else
                For Each l In lambdas
                    Dim x = 320 + l.Real / s * 640, y = 240 - l.Imaginary / s * 480
                    If x >= 0 And x < 640 And y >= 0 And y < 480 Then g.FillEllipse(Brushes.DarkBlue, CSng(x - 1.5), CSng(y - 1.5), 3, 3)
                Next
            End If
            bmp.Save(picture, Imaging.ImageFormat.Png)
        End Using
    End Sub

End Module
