' Filters a sampled signal with a weighted sum of delayed copies of itself, using weights whose
' shape is picked by radio buttons. It then plots the weights, the filtered signal and the spectra
' of input and output into three picture boxes. DelayAtt fills the form-level DistF with the
' weights, convolves x with it into the form-level ResWave, and passes a copy of ResWave through
' calcFFT and calcAbs for the spectrum plot. The other handlers step and clamp numeric text boxes
' from arrow, page and wheel input, and switch group boxes on and off. They call CalcAndDisp only
' while bStartUpFlg is False. Setting a text box's Text raises its TextChanged handler, so a KeyUp
' or MouseWheel step can trigger a recalculation, and a clamp that rewrites the text can trigger
' another.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' N is the sample count for every array, M turns text-box widths into samples, and L, DF and G
    ''' are only passed on to the drawing calls. The weights sit in DistF from index N/2 upward, so
    ''' index N/2 + k is the weight for a delay of k samples; every shape leaves N/2 itself at zero.
    ''' Although x is passed ByVal, it is an array reference, so the in-place differencing below
    ''' changes the caller's data.
    ''' </summary>
    Public Sub DelayAtt(ByRef pic2 As PictureBox, ByRef pic3 As PictureBox, ByRef pic4 As PictureBox, ByVal x0() As Double, ByVal x() As Double, ByVal N As Integer, ByVal M As Integer, ByVal L As Integer, ByVal G As Integer, ByVal DF As Integer, ByVal DLY As Integer)
        Dim ResFFTR(N) As Double, InWave(N) As Double, x1(N) As Double, InFFTI(N) As Double
        Dim ABSResFFT(N) As Double, ABSSrcFFT(N) As Double, cnt As Integer, idx As Integer
        Dim SFMAX As Double, SFMIN As Double, STMAX As Double, STMIN As Double, ttl As String = "", OPT As String = ""
        Dim Lw As Integer, Uts As Double, Amp2(N) As Double, Amp3(N) As Double
        If CheckBox1.Checked = False Then
            DrawDataCLEAR(pic2, Color.White)
            DrawDataCLEAR(pic3, Color.White)
            DrawDataCLEAR(pic4, Color.White)
            If Math.Abs(SFMAX - SFMIN) < 0.0001 Then
                SFMAX = 1
                SFMIN = -1
            End If
        End If
        ' The width in samples is the text value times M, rounded on assignment to Integer. A
        ' width of N or more is cut to N and the text box is rewritten to N/M: with N = 1024 and M
        ' = 16, an entry of 80 gives 1280, which becomes 1024, and the text becomes 64 with the
        ' leading space Str adds.
        Lw = M * Val(TextBox13.Text)
        If Lw > N - 1 Then
            Lw = N
            TextBox13.Text = Str(N / M)
        End If

        ' x1 keeps the untouched input for the scaling choice near the end, and InWave is the copy
        ' handed to calcFFT, so x itself never goes through the transform.
        For cnt = 0 To N - 1
            InWave(cnt) = x(cnt)
            x1(cnt) = x(cnt)
        Next
        calcFFT(InWave, InFFTI, N, -1)
        calcAbs(InWave, InFFTI, ABSSrcFFT, N / 2)

        ' V-shaped weights fall from Lw/2 - 1 to zero over the first half of the window, then rise
        ' again to Lw/2 - 1 before N/2 + Lw. With Lw = 8 the taps for delays 1 to 7 are 3, 2, 1,
        ' 0, 1, 2, 3.
        If RadioButton43.Checked = True Then
            For cnt = 0 To N - 1
                If cnt > N / 2 And cnt <= N / 2 + Lw / 2 Then
                    DistF(cnt) = Lw / 2 - (cnt - N / 2)
                ElseIf cnt > N / 2 + Lw / 2 And cnt < N / 2 + Lw Then
                    DistF(cnt) = -Lw / 2 + cnt - N / 2
                Else
                    DistF(cnt) = 0
                End If
            Next
        ElseIf RadioButton28.Checked = True Then
            ' Flat weights of 1 for delays 1 through Lw - 1, so the window holds Lw - 1 equal
            ' taps.
            For cnt = 0 To N - 1
                If cnt > N / 2 And cnt < N / 2 + Lw Then
                    DistF(cnt) = 1
                Else
                    DistF(cnt) = 0
                End If
            Next
        ElseIf RadioButton35.Checked = True Then
            ' Triangular weights rise as the delay k up to Lw/2 and fall as Lw - k after it. With
            ' Lw = 8 the taps for delays 1 to 7 are 1, 2, 3, 4, 3, 2, 1, which sum to 16.
            For cnt = 0 To N - 1
                If cnt > N / 2 And cnt <= N / 2 + Lw / 2 Then
                    DistF(cnt) = cnt - N / 2
                ElseIf cnt > N / 2 + Lw / 2 And cnt < N / 2 + Lw Then
                    DistF(cnt) = Lw - cnt + N / 2
                Else
                    DistF(cnt) = 0
                End If
            Next
        ElseIf RadioButton29.Checked = True Then
            ' Gaussian weights are centred on N/2 + 1.5*Lw with a standard deviation of Lw/2,
            ' scaled by 2/(Lw*sqrt(2*pi)) so the taps add up to about 1. The window runs from
            ' three deviations before the centre to nine after it, and stops at N - 1.
            For cnt = 0 To N - 1
                If cnt > N / 2 And cnt < N / 2 + 6 * Lw Then
                    DistF(cnt) = 1 / Math.Sqrt(2 * Math.PI) * 2.0# / Lw * Math.Exp(-Math.Pow(cnt - (N + 3 * Lw) / 2, 2) * 2 / Math.Pow(Lw, 2))
                Else
                    DistF(cnt) = 0
                End If
            Next
        ElseIf RadioButton36.Checked = True Then
            ' Two Gaussians are added together. The first takes its width from TextBox22 and its
            ' height factor from TextBox24 and starts at N/2; the second takes its width from
            ' TextBox23 with unit height and starts Lw samples later. Each peaks 1.5 widths into
            ' its window, so the second peak sits Lw + 1.5*(Lw2 - Lw1) samples after the first. A
            ' width of zero leaves its window empty, so that Gaussian adds only zeros.
            Dim Lw1 As Integer, Lw2 As Integer, Amp1 As Double
            Lw1 = M * Val(TextBox22.Text)
            Lw2 = M * Val(TextBox23.Text)
            Amp1 = Val(TextBox24.Text)
            For cnt = 0 To N - 1
                If cnt > N / 2 And cnt < N / 2 + 6 * Lw1 Then
                    Amp2(cnt) = Amp1 / Math.Sqrt(2 * Math.PI) * 2.0# / Lw1 * Math.Exp(-Math.Pow(cnt - (N + 3 * Lw1) / 2, 2) * 2 / Math.Pow(Lw1, 2))
                Else
                    Amp2(cnt) = 0
                End If
                If cnt > N / 2 + Lw And cnt < N / 2 + Lw + 6 * Lw2 Then
                    Amp3(cnt) = 1 / Math.Sqrt(2 * Math.PI) * 2.0# / Lw2 * Math.Exp(-Math.Pow(cnt - (N + 3 * Lw2) / 2 - Lw, 2) * 2 / Math.Pow(Lw2, 2))
                Else
                    Amp3(cnt) = 0
                End If
            Next
            For cnt = 0 To N - 1
                DistF(cnt) = Amp2(cnt) + Amp3(cnt)
            Next
        Else
            ' With no shape selected the routine ends here, after the plots may already have been
            ' cleared.
            Exit Sub
        End If
        ' The weight plot is scaled by the limits of the weights just built.
        calcMaxMin(DistF, N, SFMAX, SFMIN)
        ' Checked shows all N samples. Otherwise only M*DF samples starting at M*(L - DF)/2 are
        ' drawn, and the label gets "(part)".
        If CheckBox3.Checked = True Then
            If RadioButton28.Checked = True Then
                OPT = "Sqr.Dist."
            ElseIf RadioButton43.Checked = True Then
                OPT = "Depression.Dist."
            ElseIf RadioButton29.Checked = True Then
                OPT = "Gauss.Dist."
            ElseIf RadioButton35.Checked = True Then
                OPT = "Tria.Dist."
            ElseIf RadioButton36.Checked = True Then
                OPT = "2points.Dist."
            End If
            DrawData(pic2, DistF, 0, N, M, Color.DarkBlue, SFMAX, SFMIN, OPT)
        Else
            If RadioButton28.Checked = True Then
                OPT = "Sqr.Dist.(part)"
            ElseIf RadioButton43.Checked = True Then
                OPT = "Depression.Dist.(part)"
            ElseIf RadioButton29.Checked = True Then
                OPT = "Gauss.Dist.(part)"
            ElseIf RadioButton35.Checked = True Then
                OPT = "Tria.Dist.(part)"
            ElseIf RadioButton36.Checked = True Then
                OPT = "2points.Dist.(part)"
            End If
            DrawData(pic2, DistF, M * (L - DF) / 2, M * DF, M, Color.DarkBlue, SFMAX, SFMIN, OPT)
        End If

        If Math.Abs(STMAX - STMIN) < 0.0001 Then
            STMAX = 1
            STMIN = -1
        End If
        ' Replaces the input with its forward difference x(cnt+1) - x(cnt). This reads x(N) on the
        ' last pass, so x must hold at least N + 1 elements when the option is on; x1 still holds
        ' the undifferenced input.
        If CheckBox26.Checked = True Then
            For cnt = 0 To N - 1
                x(cnt) = x(cnt + 1) - x(cnt)
            Next
        End If
        ' ResWave is form-level and keeps the previous run's values, so it is cleared before
        ' accumulating.
        For cnt = 0 To N - 1
            ResWave(cnt) = 0
        Next
        Dim DistSum As Double, FWave As Integer
        DistSum = 0
        ' Each tap FWave = N/2 + k adds x delayed by k samples times its weight, giving
        ' ResWave(cnt) = sum of x(cnt - k) * DistF(N/2 + k) for k from 0 to 6*Lw. With the flat
        ' shape and Lw = 8 this is x(cnt-1) + ... + x(cnt-7). DistSum collects the same weights
        ' for the optional normalisation.
        For FWave = N / 2 To N / 2 + 6 * Lw
            If FWave < N Then	'* select valid region range
                DistSum = DistSum + DistF(FWave)
                For cnt = 0 To N - 1
                    idx = cnt - FWave + N / 2	' make index
                    ' Input from before the start counts as zero.
                    If idx >= 0 And idx < N Then
                        ResWave(cnt) = ResWave(cnt) + x(idx) * DistF(FWave)
                    End If
                Next
            End If
        Next
        ' Dividing by DistSum gives a gain of 1 for a constant input, for example a divisor of 16
        ' for the triangle with Lw = 8; a DistSum of zero makes the results non-finite. Otherwise
        ' the fixed factor 4/Lw is used, which is 0.5 for Lw = 8.
        If CheckBox27.Checked = True Then	'* division by gain sum is switchable
            For cnt = 0 To N - 1
                ResWave(cnt) = ResWave(cnt) / DistSum
            Next
        Else
            For cnt = 0 To N - 1
                ResWave(cnt) = ResWave(cnt) * 4 / Lw
            Next
        End If
        ' Unchecked, the output plot uses the limits of the original input x1, so input and output
        ' share one vertical scale.
        If CheckBox15.Checked = True Then	'* input src compare with result
            calcMaxMin(ResWave, N, SFMAX, SFMIN)
        Else
            calcMaxMin(x1, N, SFMAX, SFMIN)
        End If
        If RadioButton28.Checked = True Then
            OPT = "*Sqr.Out."
        ElseIf RadioButton43.Checked = True Then
            OPT = "*Depression.Out"
        ElseIf RadioButton29.Checked = True Then
            OPT = "*Gauss.Out"
        ElseIf RadioButton35.Checked = True Then
            OPT = "*Tria.Out"
        ElseIf RadioButton36.Checked = True Then
            OPT = "*2points.Out"
        End If
        If CheckBox3.Checked = True Then
            DrawData(pic3, ResWave, 0, N, M, Color.Orange, SFMAX, SFMIN, OPT)
        Else
            DrawData(pic3, ResWave, M * (L - DF) / 2, M * DF, M, Color.Orange, SFMAX, SFMIN, OPT)
        End If

        ' InFFTI was used for the input's transform, so it is zeroed before serving as the
        ' imaginary part again. ResFFTR is a copy, so ResWave stays in the time domain.
        For cnt = 0 To N - 1
            InFFTI(cnt) = 0
            ResFFTR(cnt) = ResWave(cnt)
        Next
        ' The full-range view drops the curve label on the spectrum plot, and the partial view
        ' appends " FFT" to the output label.
        If CheckBox3.Checked = True Then
            OPT = ""
        Else
            OPT = OPT + " FFT"
        End If

        calcFFT(ResFFTR, InFFTI, N, -1)
        calcAbs(ResFFTR, InFFTI, ABSResFFT, N / 2)
        ' These limits of the output spectrum set the log reference when the source spectrum is
        ' not overlaid.
        calcMaxMin(ABSResFFT, N / 2, SFMAX, SFMIN)

        ' With the source overlaid, the limits come from the source spectrum. In log mode both
        ' spectra go through calcLog10 with the same third argument: the larger magnitude of those
        ' limits divided by 10 to the power of TextBox16, so a peak of 100 with a setting of 3
        ' gives 0.1.
        If CheckBox11.Checked = True Then
            calcMaxMin(ABSSrcFFT, N / 2, SFMAX, SFMIN)
            If CheckBox4.Checked = True Then
                Uts = Math.Max(Math.Abs(SFMAX), Math.Abs(SFMIN))
                calcLog10(ABSSrcFFT, N / 2, Uts / (Math.Pow(10, Val(TextBox16.Text))))
                calcLog10(ABSResFFT, N / 2, Uts / (Math.Pow(10, Val(TextBox16.Text))))
                ttl = "LOG"
            Else
                ttl = "LIN"
            End If
            ' After the optional log step the limits are taken again from the transformed source
            ' spectrum, and these alone scale both curves.
            calcMaxMin(ABSSrcFFT, N / 2, SFMAX, SFMIN)
            DrawFFT(pic4, ABSSrcFFT, G, L, Color.Blue, "BAR", ttl, SFMAX, SFMIN, "")
            ' Bars are drawn first and the optional line trace after them, and the source is drawn
            ' before the orange output.
            If CheckBox2.Checked = True Then DrawFFT(pic4, ABSSrcFFT, G, L, Color.Blue, "LINE", ttl, SFMAX, SFMIN, "")
            DrawFFT(pic4, ABSResFFT, G, L, Color.Orange, "BAR", ttl, SFMAX, SFMIN, OPT)
            If CheckBox2.Checked = True Then DrawFFT(pic4, ABSResFFT, G, L, Color.Orange, "LINE", ttl, SFMAX, SFMIN, OPT)
        Else
            ' Without the overlay, the log reference comes from the output spectrum's own limits,
            ' and the limits are recomputed from the transformed data before drawing.
            If CheckBox4.Checked = True Then
                Uts = Math.Max(Math.Abs(SFMAX), Math.Abs(SFMIN))
                calcLog10(ABSResFFT, N / 2, Uts / (Math.Pow(10, Val(TextBox16.Text))))
                ttl = "LOG"
            Else
                ttl = "LIN"
            End If
            calcMaxMin(ABSResFFT, N / 2, SFMAX, SFMIN)
            DrawFFT(pic4, ABSResFFT, G, L, Color.Orange, "BAR", ttl, SFMAX, SFMIN, OPT)
            If CheckBox2.Checked = True Then DrawFFT(pic4, ABSResFFT, G, L, Color.Orange, "LINE", ttl, SFMAX, SFMIN, OPT)
        End If
    End Sub

    ''' <summary>
    ''' Up and Down step by 0.01 and PageUp and PageDown by 1, and the result is held within -10 to
    ''' 10. Val ignores the trailing space in "-10 ".
    ''' </summary>
    Private Sub TextBox14_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox14.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox14.Text = Str(0.01 + Val(TextBox14.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox14.Text = Str(1 + Val(TextBox14.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox14.Text = Str(-0.01 + Val(TextBox14.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox14.Text = Str(-1 + Val(TextBox14.Text))
        End If
        If Val(TextBox14.Text) > 10 Then TextBox14.Text = "10"
        If Val(TextBox14.Text) < -10 Then TextBox14.Text = "-10 "
    End Sub

    ''' <summary>
    ''' One wheel notch (Delta 120) moves 0.05. Multiplying by 20, rounding through integer division
    ''' by 1 and dividing by 20 snaps the value to the nearest multiple of 0.05: for example 0.33 +
    ''' 0.05 gives 0.38, then 7.6, 8 and 0.4.
    ''' </summary>
    Private Sub TextBox14_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseWheel
        Dim dTemp As Double = Val(TextBox14.Text)
        dTemp = dTemp + (e.Delta / 2400)
        dTemp = (dTemp * 20 \ 1) / 20
        TextBox14.Text = Trim(Str(dTemp))
        If Val(TextBox14.Text) > 10 Then TextBox14.Text = "10"
        If Val(TextBox14.Text) < -10 Then TextBox14.Text = "-10 "
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox16_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckedChanged
        If bStartUpFlg = False Then
            bStartUpFlg = False
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Becoming checked sets one caption and recalculates; becoming unchecked only restores the
    ''' other caption, without a recalculation.
    ''' </summary>
    Private Sub RadioButton30_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton30.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton30.Checked = True Then
                Label5.Text = "周波数変化"
                CalcAndDisp()
            Else
                Label5.Text = "減衰定数"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same caption switch as RadioButton30, driven by this button's state.
    ''' </summary>
    Private Sub RadioButton31_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton31.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton31.Checked = True Then
                Label5.Text = "周波数変化"
                CalcAndDisp()
            Else
                Label5.Text = "減衰定数"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking clears RadioButton32 and, of the five group boxes, enables only GroupBox4, which
    ''' follows the form's own Enabled. If TextBox3 is above TextBox1, both get the larger value so
    ''' they end equal. Unchecking re-enables GroupBox2 and GroupBox3. Either way the view
    ''' recalculates.
    ''' </summary>
    Private Sub RadioButton33_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton33.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton33.Checked = True Then
                RadioButton32.Checked = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = Me.Enabled
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
                If Val(TextBox3.Text) > Val(TextBox1.Text) Then
                    Dim d As Double
                    d = Max(Val(TextBox1.Text), Val(TextBox3.Text))
                    TextBox1.Text = Str(d)
                    TextBox3.Text = Str(d)
                End If
            Else
                GroupBox2.Enabled = True
                GroupBox3.Enabled = True
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
            End If
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors RadioButton33 with GroupBox5 in place of GroupBox4 and without aligning the two text
    ''' boxes.
    ''' </summary>
    Private Sub RadioButton32_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton32.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton32.Checked = True Then
                RadioButton33.Checked = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = Me.Enabled
                GroupBox6.Enabled = False
            Else
                GroupBox2.Enabled = True
                GroupBox3.Enabled = True
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
            End If
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Runs even during start-up and never recalculates. It aligns TextBox1 and TextBox3 in the
    ''' opposite case to RadioButton33, when TextBox3 is below TextBox1, so 5 and 2 both become 5.
    ''' </summary>
    Private Sub RadioButton34_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton34.CheckedChanged
        If RadioButton34.Checked = True Then
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
            If Val(TextBox3.Text) < Val(TextBox1.Text) Then
                Dim d As Double
                d = Max(Val(TextBox1.Text), Val(TextBox3.Text))
                TextBox1.Text = Str(d)
                TextBox3.Text = Str(d)
            End If
        End If
    End Sub

    Private Sub CheckBox15_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ResultDataSave("DISTR")
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ResultDataSave("DSTATT")
    End Sub

    ''' <summary>
    ''' Fine steps of 0.01 and coarse steps of 10, held within 0.01 to 20.
    ''' </summary>
    Private Sub TextBox15_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox15.Text = Str(0.01 + Val(TextBox15.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox15.Text = Str(10 + Val(TextBox15.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox15.Text = Str(-0.01 + Val(TextBox15.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox15.Text = Str(-10 + Val(TextBox15.Text))
        End If
        If Val(TextBox15.Text) < 0.01 Then TextBox15.Text = "0.01"
        If Val(TextBox15.Text) > 20 Then TextBox15.Text = "20"
    End Sub

    ''' <summary>
    ''' One notch moves 0.1 and the value snaps to tenths: from 0.01 one notch up gives 0.11, then
    ''' 1.1, 1 and 0.1. A result of 0 is lifted to the 0.01 floor.
    ''' </summary>
    Private Sub TextBox15_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox15.MouseWheel
        Dim dTemp As Double = Val(TextBox15.Text)
        dTemp = dTemp + (e.Delta / 1200)
        dTemp = (dTemp * 10 \ 1) / 10
        TextBox15.Text = Trim(Str(dTemp))
        If Val(TextBox15.Text) < 0.01 Then TextBox15.Text = "0.01"
        If Val(TextBox15.Text) > 20 Then TextBox15.Text = "20"
    End Sub

    Private Sub TextBox15_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Changing this button recalculates only while RadioButton32 is checked.
    ''' </summary>
    Private Sub RadioButton35_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton35.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton32.Checked = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Whole steps of 1 and 10, held within 1 to 16. This value is the power of ten that divides
    ''' the log reference in DelayAtt.
    ''' </summary>
    Private Sub TextBox16_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox16.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox16.Text = Str(1 + Val(TextBox16.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox16.Text = Str(10 + Val(TextBox16.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox16.Text = Str(-1 + Val(TextBox16.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox16.Text = Str(-10 + Val(TextBox16.Text))
        End If
        If Val(TextBox16.Text) < 1 Then TextBox16.Text = "1"
        If Val(TextBox16.Text) > 16 Then TextBox16.Text = "16"
    End Sub

    ''' <summary>
    ''' Each notch of 120 adds 1, then the same 1 to 16 limits apply.
    ''' </summary>
    Private Sub TextBox16_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox16.MouseWheel
        TextBox16.Text = Str(Val(TextBox16.Text) + (e.Delta / 120))
        If Val(TextBox16.Text) < 1 Then TextBox16.Text = "1"
        If Val(TextBox16.Text) > 16 Then TextBox16.Text = "16"
    End Sub

    Private Sub TextBox16_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged
        If bStartUpFlg = False Then
            ' Values below the floor of 1 do not recalculate.
            If Val(TextBox16.Text) >= 1 Then CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Steps of 0.1 and 1, held within 0.05 to 999; TextBox18, TextBox19 and TextBox20 follow the
    ''' same rules.
    ''' </summary>
    Private Sub TextBox17_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox17.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox17.Text = Str(0.1 + Val(TextBox17.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox17.Text = Str(1 + Val(TextBox17.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox17.Text = Str(-0.1 + Val(TextBox17.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox17.Text = Str(-1 + Val(TextBox17.Text))
        End If
        If Val(TextBox17.Text) < 0.05 Then TextBox17.Text = "0.05"
        If Val(TextBox17.Text) > 999 Then TextBox17.Text = "999"
    End Sub

    ''' <summary>
    ''' One notch moves 0.05 with no snapping, so 0.15 goes to 0.2 and a value set by keys keeps its
    ''' finer digits.
    ''' </summary>
    Private Sub TextBox17_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox17.MouseWheel
        TextBox17.Text = Str(Val(TextBox17.Text) + (e.Delta / 2400))
        If Val(TextBox17.Text) < 0.05 Then TextBox17.Text = "0.05"
        If Val(TextBox17.Text) > 999 Then TextBox17.Text = "999"
    End Sub

    Private Sub TextBox17_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox19_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox19.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox19.Text = Str(0.1 + Val(TextBox19.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox19.Text = Str(1 + Val(TextBox19.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox19.Text = Str(-0.1 + Val(TextBox19.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox19.Text = Str(-1 + Val(TextBox19.Text))
        End If
        If Val(TextBox19.Text) < 0.05 Then TextBox19.Text = "0.05"
        If Val(TextBox19.Text) > 999 Then TextBox19.Text = "999"
    End Sub

    Private Sub TextBox19_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox19.MouseWheel
        TextBox19.Text = Str(Val(TextBox19.Text) + (e.Delta / 2400))
        If Val(TextBox19.Text) < 0.05 Then TextBox19.Text = "0.05"
        If Val(TextBox19.Text) > 999 Then TextBox19.Text = "999"
    End Sub

    Private Sub TextBox19_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox18_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox18.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox18.Text = Str(0.1 + Val(TextBox18.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox18.Text = Str(1 + Val(TextBox18.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox18.Text = Str(-0.1 + Val(TextBox18.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox18.Text = Str(-1 + Val(TextBox18.Text))
        End If
        If Val(TextBox18.Text) < 0.05 Then TextBox18.Text = "0.05"
        If Val(TextBox18.Text) > 999 Then TextBox18.Text = "999"
    End Sub

    Private Sub TextBox18_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox18.MouseWheel
        TextBox18.Text = Str(Val(TextBox18.Text) + (e.Delta / 2400))
        If Val(TextBox18.Text) < 0.05 Then TextBox18.Text = "0.05"
        If Val(TextBox18.Text) > 999 Then TextBox18.Text = "999"
    End Sub

    Private Sub TextBox18_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox20_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox20.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox20.Text = Str(0.1 + Val(TextBox20.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox20.Text = Str(1 + Val(TextBox20.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox20.Text = Str(-0.1 + Val(TextBox20.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox20.Text = Str(-1 + Val(TextBox20.Text))
        End If
        If Val(TextBox20.Text) < 0.05 Then TextBox20.Text = "0.05"
        If Val(TextBox20.Text) > 999 Then TextBox20.Text = "999"
    End Sub

    Private Sub TextBox20_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox20.MouseWheel
        TextBox20.Text = Str(Val(TextBox20.Text) + (e.Delta / 2400))
        If Val(TextBox20.Text) < 0.05 Then TextBox20.Text = "0.05"
        If Val(TextBox20.Text) > 999 Then TextBox20.Text = "999"
    End Sub

    Private Sub TextBox20_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' These check boxes only trigger a recalculation once start-up has finished.
    ''' </summary>
    Private Sub CheckBox17_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox17.CheckedChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox19_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox19.CheckedChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox18_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckedChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

End Class
