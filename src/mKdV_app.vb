''' <summary>
''' A form that displays a stored PNG picked by two slider values, V and k, and a scale choice, and
''' can move the sliders by itself in a back-and-forth sweep or by random jumps. Slider scroll
''' handlers format the slider value as text and call UpdateImage. UpdateImage calls rangeCalc to
''' sort the (V, k) pair into valid region 0, 1 or 2, or invalid region 3, then builds a file name
''' from region, scale, V and k and loads that file. Two timers set slider values and call the
''' scroll handlers directly, so automatic changes take the same path as manual ones. The flags
''' sweepingV, sweepingk and randOn are shared by the click handlers, the timers and UpdateImage to
''' decide which buttons stay enabled.
''' </summary>
Public Class mKdV_app

    ''' <summary>
    ''' Screen size is read once when the form is created, and mKdV_app_Load uses it to size and
    ''' place controls.
    ''' </summary>
    Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim screenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    Dim imgString, vString_, kString_, vString, kString, paramString As String
    Dim v_, k_ As Decimal
    ''' <summary>
    ''' rangeF is 0 to 3 as set by rangeCalc, and scaleF is 0 to 4 from the scale buttons. paramV
    ''' combines them into one code for the file name.
    ''' </summary>
    Dim rangeF, scaleF, paramV As Integer
    Dim sweepUp, sweepingV, sweepingk, randOn As Boolean
    Dim rand1 As Random

    Private Sub Scale10x10_CheckedChanged(sender As Object, e As EventArgs) Handles Scale10x10.CheckedChanged

        ' Each scale button stores its own scaleF value, from 0 for 10x10 up to 4 for 4000x4000.
        ' The handler does not test Checked, so it also runs when its button is being unchecked.
        scaleF = 0
        UpdateImage()
    End Sub

    Private Sub Scale20x20_CheckedChanged(sender As Object, e As EventArgs) Handles Scale20x20.CheckedChanged

        scaleF = 1
        UpdateImage()

    End Sub

    Private Sub Scale40x40_CheckedChanged(sender As Object, e As EventArgs) Handles Scale40x40.CheckedChanged

        scaleF = 2
        UpdateImage()

    End Sub

    Private Sub Scale400x400_CheckedChanged(sender As Object, e As EventArgs) _
        Handles Scale400x400.CheckedChanged

        scaleF = 3
        UpdateImage()

    End Sub

    Private Sub Scale4000x4000_CheckedChanged(sender As Object, e As EventArgs) _
        Handles Scale4000x4000.CheckedChanged

        scaleF = 4
        UpdateImage()

    End Sub

    Private Sub vBar_Scroll(sender As Object, e As EventArgs) Handles vBar.Scroll

        ' Slider position 40 means V = 0, and each step is 0.5. For example, 45 gives 2.5 and 30
        ' gives -5. Even positions give whole numbers, which Decimal prints without a decimal
        ' point, so ".0" is added (44 becomes "2.0") to keep the text matching the file names.
        v_ = (vBar.Value - 40) / 2
        If vBar.Value Mod 2 = 0 Then
            vString_ = v_.ToString(Globalization.CultureInfo.InvariantCulture) & ".0"
            vLab.Text = "V = " & vString_
        Else
            vString_ = v_.ToString(Globalization.CultureInfo.InvariantCulture)
            vLab.Text = "V = " & vString_
        End If

        UpdateImage()

    End Sub

    Private Sub kBar_Scroll(sender As Object, e As EventArgs) Handles kBar.Scroll

        ' k is the slider value divided by 100, so 90 gives 0.9. Only 100 and 200 come out as
        ' whole numbers ("1" and "2"), so only those two values get ".0" added.
        k_ = kBar.Value / 100

        If kBar.Value = 100 Or kBar.Value = 200 Then
            kString_ = k_.ToString(Globalization.CultureInfo.InvariantCulture) & ".0"
            kLab.Text = "k = " & kString_
        Else
            kString_ = k_.ToString(Globalization.CultureInfo.InvariantCulture)
            kLab.Text = "k = " & kString_
        End If

        UpdateImage()

    End Sub

    Private Sub sweepV_Click(sender As Object, e As EventArgs) Handles vSweep.Click

        ' While a V sweep runs, the other controls are disabled so that only the timer changes
        ' values. Stopping the sweep enables them again.
        If Not sweepingV Then
            sweepingV = True
            sweepT.Start()
            vSweep.Text = "Stop Sweep"
            vBar.Enabled = False
            kBar.Enabled = False
            kSweep.Enabled = False
            randBut.Enabled = False
        Else
            sweepT.Stop()
            sweepingV = False
            vSweep.Text = "Sweep V"
            vBar.Enabled = True
            kBar.Enabled = True
            kSweep.Enabled = True
            randBut.Enabled = True
        End If

    End Sub

    Private Sub sweepk_Click(sender As Object, e As EventArgs) Handles kSweep.Click

        If Not sweepingk Then
            sweepingk = True
            sweepT.Start()
            kSweep.Text = "Stop Sweep"
            kBar.Enabled = False
            vBar.Enabled = False
            vSweep.Enabled = False
            randBut.Enabled = False
        Else
            sweepT.Stop()
            sweepingk = False
            kSweep.Text = "Sweep k"
            kBar.Enabled = True
            vBar.Enabled = True
            vSweep.Enabled = True
            randBut.Enabled = True
        End If

    End Sub

    Private Sub randBut_Click(sender As Object, e As EventArgs) Handles randBut.Click

        ' Random mode locks the same controls as a sweep. randT then sets both sliders on every
        ' tick.
        If Not randOn Then
            randOn = True
            randT.Start()
            randBut.Text = "Stop Random"
            kBar.Enabled = False
            kSweep.Enabled = False
            vBar.Enabled = False
            vSweep.Enabled = False
        Else
            randT.Stop()
            randOn = False
            randBut.Text = "Start Random"
            kBar.Enabled = True
            kSweep.Enabled = True
            vBar.Enabled = True
            vSweep.Enabled = True
        End If

    End Sub

    Sub UpdateImage()

        ' rangeCalc must run first, because the file name and the button states below depend on
        ' the rangeF value it sets.
        Call rangeCalc()

        ' paramV is unique for each region and scale pair, from 0 to 19. For example, region 2
        ' with scale 1 gives 11. Values below 10 get a leading zero, so region 0 with scale 3
        ' gives "03".
        paramV = 5 * rangeF + scaleF

        If paramV < 10 Then
            paramString = "0" & paramV.ToString
        Else
            paramString = paramV.ToString
        End If

        vString = "V" & vString_
        kString = "k" & kString_

        ' paramV is below 15 exactly when rangeF is below 3, so only valid regions load an image
        ' for a specific V and k. For example, V slider 45, k slider 90 and scale 0 give
        ' "img00V2.5k0.9.png".
        If paramV < 15 Then
            imgString = Application.StartupPath & "/img/img" & paramString & vString & kString & ".png"
        Else
            imgString = Application.StartupPath & "/img/img" & paramString & "error.png"
        End If

        If rangeF = 3 Then
            kSweep.Enabled = False
            vSweep.Enabled = False
        Else
            ' kSweep is enabled only when sweepingV equals randOn. With neither mode running both
            ' are False, so a running V sweep or random mode keeps kSweep disabled. vSweep follows
            ' the same rule.
            kSweep.Enabled = (sweepingV = randOn)
            vSweep.Enabled = (sweepingk = randOn)
        End If

        ' Image.FromFile throws if no file exists for the current name. The picture it replaces is
        ' disposed, which also frees its file.
        Dim oldImage = imgBox.Image
        imgBox.Image = Image.FromFile(imgString)
        If oldImage IsNot Nothing Then oldImage.Dispose()

    End Sub

    Sub rangeCalc()

        ' Position 40 on vBar is V = 0. Region 0 is V > 0 with k from 0.74 to 0.99. Region 1 is V
        ' < 0 with k from 0.01 to 0.66. Region 2 is V > 0 with k from 1.01 to 2.00.
        If vBar.Value > 40 And kBar.Value > 73 And kBar.Value < 100 Then

            rangeF = 0
            vBar.BackColor = Color.LimeGreen
            kBar.BackColor = Color.LimeGreen

        ElseIf vBar.Value < 40 And kBar.Value > 0 And kBar.Value < 67 Then

            rangeF = 1
            vBar.BackColor = Color.LimeGreen
            kBar.BackColor = Color.LimeGreen

        ElseIf vBar.Value > 40 And kBar.Value > 100 And kBar.Value <= 200 Then

            rangeF = 2
            vBar.BackColor = Color.LimeGreen
            kBar.BackColor = Color.LimeGreen

        Else

            rangeF = 3

            ' In region 3, each slider is colored red only if its own value puts the pair outside
            ' the valid regions.
            If vBar.Value = 40 Then
                vBar.BackColor = Color.Red
            Else
                vBar.BackColor = Color.LimeGreen
            End If

            ' k turns red at 0, from 0.67 to 0.73, at exactly 1.0, or when its range does not fit
            ' the sign of V. For example, V > 0 with k = 0.5 is red.
            If kBar.Value = 0 Or (kBar.Value >= 67 And kBar.Value <= 73) Or kBar.Value = 100 Or (vBar.Value > 40 And kBar.Value < 73) Or (vBar.Value < 40 And kBar.Value > 67) Then
                kBar.BackColor = Color.Red
            Else
                kBar.BackColor = Color.LimeGreen
            End If

        End If

    End Sub
    Private Sub mKdV_app_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Size = New Size(screenWidth, screenHeight)
        ' The image box is half the screen width and keeps a 640:480 shape. A 1920-pixel-wide
        ' screen gives 960 by 720.
        imgBox.Size = New Size(0.5 * screenWidth, 0.5 * screenWidth * (480 / 640))

        ' The k slider sits at 80% of the screen height. Its label, the V slider and the V label
        ' are each stacked 48 pixels higher.
        kBar.Location = New Point(10, 0.8 * screenHeight)
        kLab.Location = New Point(10, kBar.Location.Y - 48)
        vBar.Location = New Point(10, kLab.Location.Y - 48)
        vLab.Location = New Point(10, vBar.Location.Y - 48)

        kBar.Width = 0.98 * screenWidth
        vBar.Width = 0.98 * screenWidth
        vSweep.Width = 0.5 * Scale4000x4000.Width
        kSweep.Width = 0.5 * Scale4000x4000.Width
        randBut.Width = Scale4000x4000.Width

        vSweep.Location = New Point(Scale4000x4000.Location.X, vSweep.Location.Y)
        ' The two half-width sweep buttons sit side by side and together span the width of
        ' Scale4000x4000.
        kSweep.Location = New Point((Scale4000x4000.Location.X + kSweep.Width), kSweep.Location.Y)
        randBut.Location = New Point(Scale4000x4000.Location.X, randBut.Location.Y)

        imgBox.Location = New Point((screenWidth / 2) - (imgBox.Width / 2), 10)

        sweepingV = False
        sweepingk = False

        Label2.Text = imgString

    End Sub

    ''' <summary>
    ''' Each tick moves one slider by one step inside the bounds of the current region, and flips
    ''' sweepUp at either end. A tick that flips direction does not move the slider. Because the
    ''' slider stays inside its region, rangeF never changes during a sweep. Setting Value from code
    ''' does not raise the Scroll event, so the handler is called directly.
    ''' </summary>
    Private Sub sweepT_Tick(sender As Object, e As EventArgs) Handles sweepT.Tick

        If sweepingk Then
            If rangeF = 0 Then
                If sweepUp Then
                    If kBar.Value < 99 Then
                        kBar.Value += 1
                        kBar_Scroll(kBar, e)
                    Else
                        sweepUp = False
                    End If
                Else
                    If kBar.Value > 74 Then
                        kBar.Value -= 1
                        kBar_Scroll(kBar, e)
                    Else
                        sweepUp = True
                    End If
                End If
            ElseIf rangeF = 1 Then
                If sweepUp Then
                    If kBar.Value < 66 Then
                        kBar.Value += 1
                        kBar_Scroll(kBar, e)
                    Else
                        sweepUp = False
                    End If
                Else
                    If kBar.Value > 1 Then
                        kBar.Value -= 1
                        kBar_Scroll(kBar, e)
                    Else
                        sweepUp = True
                    End If
                End If
            ElseIf rangeF = 2 Then
                If sweepUp Then
                    If kBar.Value < 200 Then
                        kBar.Value += 1
                        kBar_Scroll(kBar, e)
                    Else
                        sweepUp = False
                    End If
                Else
                    If kBar.Value > 101 Then
                        kBar.Value -= 1
                        kBar_Scroll(kBar, e)
                    Else
                        sweepUp = True
                    End If
                End If
            End If
        ElseIf sweepingV Then
            ' Regions 0 and 2 both have V > 0, so they share the V bounds 41 to 80, which is V 0.5
            ' to 20.
            If rangeF = 0 Or rangeF = 2 Then
                If sweepUp Then
                    If vBar.Value < 80 Then
                        vBar.Value += 1
                        vBar_Scroll(vBar, e)
                    Else
                        sweepUp = False
                    End If
                Else
                    If vBar.Value > 41 Then
                        vBar.Value -= 1
                        vBar_Scroll(vBar, e)
                    Else
                        sweepUp = True
                    End If
                End If
            ElseIf rangeF = 1 Then
                If sweepUp Then
                    If vBar.Value < 39 Then
                        vBar.Value += 1
                        vBar_Scroll(vBar, e)
                    Else
                        sweepUp = False
                    End If
                Else
                    If vBar.Value > 0 Then
                        vBar.Value -= 1
                        vBar_Scroll(vBar, e)
                    Else
                        sweepUp = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub randT_Tick(sender As Object, e As EventArgs) Handles randT.Tick

        ' A new Random is created on every tick.
        rand1 = New Random

        ' The ElseIf draws a second number, so the branches run with chances 1/3, 2/9 and 4/9. The
        ' upper bounds of Next are exclusive, so each branch stays inside one valid region; for
        ' example, Next(41, 81) gives 41 to 80.
        If rand1.Next(3) = 0 Then
            vBar.Value = rand1.Next(41, 81)
            ' Each scroll call runs UpdateImage, so one tick loads two images. The first pairs the
            ' new V with the previous k.
            vBar_Scroll(vBar, e)
            kBar.Value = rand1.Next(74, 100)
            kBar_Scroll(kBar, e)
        ElseIf rand1.Next(3) = 1 Then
            vBar.Value = rand1.Next(40)
            vBar_Scroll(vBar, e)
            kBar.Value = rand1.Next(1, 67)
            kBar_Scroll(kBar, e)
        Else
            vBar.Value = rand1.Next(41, 81)
            vBar_Scroll(vBar, e)
            kBar.Value = rand1.Next(101, 201)
            kBar_Scroll(kBar, e)
        End If

    End Sub
End Class
