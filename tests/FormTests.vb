Imports System.Reflection

' The jobs of the form, run through the real form and its handlers. The pictures they load are
' written first into img/ beside the tests by the project's own picture program.
Public Class FormTests
    Implements IDisposable

    Shared ReadOnly folder As String = Application.StartupPath & "/img"
    ReadOnly form As New mKdV_app

    Shared Sub New()
        ' Random can reach any pair, so every picture of the 10x10 scale is written, once.
        mKdV_spectrum.WritePictures(folder, {0})
    End Sub

    Sub New()
        form.Show()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ' A private field of the form, such as imgString or the timer behind the WithEvents sweepT.
    Private Function Hidden(name As String) As Object
        Return GetType(mKdV_app).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ' Raises an event as the control or timer itself does, through its protected On<event>.
    Private Shared Sub Raise(source As Object, eventName As String)
        source.GetType().GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(source, {EventArgs.Empty})
    End Sub

    ' Moves a bar as the user does: the value changes, then the bar raises Scroll.
    Private Sub SetBar(name As String, value As Integer)
        CType(form.Controls(name), TrackBar).Value = value
        Raise(form.Controls(name), "Scroll")
    End Sub

    ' Clicks a button or a scale button as the user does.
    Private Sub Click(name As String)
        Dim control As Object = form.Controls(name)
        control.PerformClick()
    End Sub

    Private Sub AssertShows(picture As String)
        Assert.Equal(folder & "/" & picture, Hidden("imgString"))
        Assert.NotNull(CType(form.Controls("imgBox"), PictureBox).Image)
    End Sub

    Private Sub AssertColours(vColour As Color, kColour As Color)
        Assert.Equal(vColour, form.Controls("vBar").BackColor)
        Assert.Equal(kColour, form.Controls("kBar").BackColor)
    End Sub

    Private Sub AssertEnabled(names As String(), enabled As Boolean)
        For Each name In names
            Assert.Equal(enabled, form.Controls(name).Enabled)
        Next
    End Sub

    <Fact>
    Public Sub StartOpensTheWindowOnTheErrorPicture()
        Assert.True(form.Visible)
        Assert.Equal("mKdV Solution Spectrum", form.Text)
        Assert.Equal("V = 0.0", form.Controls("vLab").Text)
        Assert.Equal("k = 0", form.Controls("kLab").Text)
        AssertShows("img15error.png")
    End Sub

    <Fact>
    Public Sub EachScaleButtonLoadsThePictureOfItsWindow()
        mKdV_spectrum.WriteK(folder, 2, 125, {51}, {0, 1, 2, 3, 4})
        SetBar("kBar", 125)
        SetBar("vBar", 51)
        Dim buttons = {"Scale10x10", "Scale20x20", "Scale40x40", "Scale400x400", "Scale4000x4000"}
        For scaleF = 4 To 0 Step -1
            Click(buttons(scaleF))
            AssertShows("img1" & scaleF & "V5.5k1.25.png")
        Next
        Click("Scale4000x4000")
        SetBar("vBar", 40)
        AssertShows("img19error.png")
    End Sub

    <Fact>
    Public Sub SettingVSetsLabelColoursAndPicture()
        SetBar("kBar", 50)
        AssertColours(Color.Red, Color.LimeGreen)
        SetBar("vBar", 30)
        Assert.Equal("V = -5.0", form.Controls("vLab").Text)
        AssertColours(Color.LimeGreen, Color.LimeGreen)
        AssertShows("img05V-5.0k0.5.png")
        SetBar("vBar", 31)
        Assert.Equal("V = -4.5", form.Controls("vLab").Text)
        AssertShows("img05V-4.5k0.5.png")
        ' k = 0.5 has no wave for V > 0, so the k bar turns red.
        SetBar("vBar", 60)
        AssertColours(Color.LimeGreen, Color.Red)
        AssertShows("img15error.png")
        ' A culture that writes a decimal comma still gives the point of the pictures' names.
        Dim culture = Globalization.CultureInfo.CurrentCulture
        Globalization.CultureInfo.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            SetBar("kBar", 50)
            SetBar("vBar", 31)
            Assert.Equal("V = -4.5", form.Controls("vLab").Text)
            AssertShows("img05V-4.5k0.5.png")
        Finally
            Globalization.CultureInfo.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub SettingKSetsLabelColoursAndPicture()
        SetBar("vBar", 60)
        AssertColours(Color.LimeGreen, Color.Red)
        SetBar("kBar", 80)
        Assert.Equal("k = 0.8", form.Controls("kLab").Text)
        AssertColours(Color.LimeGreen, Color.LimeGreen)
        AssertShows("img00V10.0k0.8.png")
        SetBar("kBar", 100)
        Assert.Equal("k = 1.0", form.Controls("kLab").Text)
        AssertColours(Color.LimeGreen, Color.Red)
        AssertShows("img15error.png")
        SetBar("kBar", 200)
        Assert.Equal("k = 2.0", form.Controls("kLab").Text)
        AssertShows("img10V10.0k2.0.png")
        SetBar("kBar", 70)
        AssertColours(Color.LimeGreen, Color.Red)
    End Sub

    ' Each sweep, in each band: the button locks the other inputs and starts the timer, each tick
    ' moves the bar one step inside the band, turning at both ends, and the same button stops it.
    <Theory>
    <InlineData("vSweep", "vBar", 50, 2, 0, 39)>
    <InlineData("vSweep", "vBar", 80, 78, 41, 80)>
    <InlineData("kSweep", "kBar", 60, 76, 74, 99)>
    <InlineData("kSweep", "kBar", 30, 2, 1, 66)>
    <InlineData("kSweep", "kBar", 60, 103, 101, 200)>
    Public Sub SweepRunsInsideItsBandAndStops(button As String, bar As String, other As Integer, start As Integer, low As Integer, high As Integer)
        SetBar(If(bar = "vBar", "kBar", "vBar"), other)
        SetBar(bar, start)
        Dim locked = {"vBar", "kBar", "vSweep", "kSweep", "randBut"}.Where(Function(name) name <> button).ToArray
        Click(button)
        Assert.Equal("Stop Sweep", form.Controls(button).Text)
        AssertEnabled(locked, False)
        Dim timer = CType(Hidden("_sweepT"), Timer)
        Assert.True(timer.Enabled)
        Dim values As New List(Of Integer)
        For tick = 1 To 2 * (high - low) + 6
            Raise(timer, "Tick")
            values.Add(CType(form.Controls(bar), TrackBar).Value)
            Assert.InRange(values.Last, low, high)
        Next
        ' Down from the start to the low end, up to the high end, then down again.
        Dim turnLow = values.IndexOf(low), turnHigh = values.IndexOf(high)
        Assert.True(turnLow >= 0 And turnHigh > turnLow And values.Last < high)
        Click(button)
        Assert.Equal(If(bar = "vBar", "Sweep V", "Sweep k"), form.Controls(button).Text)
        AssertEnabled(locked, True)
        Assert.False(timer.Enabled)
    End Sub

    <Fact>
    Public Sub RandomSetsBothBarsInsideOneBandAndStops()
        Dim locked = {"vBar", "kBar", "vSweep", "kSweep"}
        Click("randBut")
        Assert.Equal("Stop Random", form.Controls("randBut").Text)
        AssertEnabled(locked, False)
        Dim timer = CType(Hidden("_randT"), Timer)
        Assert.True(timer.Enabled)
        For tick = 1 To 30
            Raise(timer, "Tick")
            Dim v = CType(form.Controls("vBar"), TrackBar).Value, k = CType(form.Controls("kBar"), TrackBar).Value
            Dim rangeF = If(v > 40 And k >= 74 And k <= 99, 0, If(v < 40 And k >= 1 And k <= 66, 1, If(v > 40 And k >= 101, 2, 3)))
            Assert.NotEqual(3, rangeF)
            Dim vText = form.Controls("vLab").Text.Substring(4), kText = form.Controls("kLab").Text.Substring(4)
            Assert.Equal((v - 40) / 2, Double.Parse(vText))
            Assert.Equal(k / 100, Double.Parse(kText))
            AssertShows("img" & (5 * rangeF).ToString("00") & "V" & vText & "k" & kText & ".png")
        Next
        Click("randBut")
        Assert.Equal("Start Random", form.Controls("randBut").Text)
        AssertEnabled(locked, True)
        Assert.False(timer.Enabled)
    End Sub

End Class
