' Form1 takes paired arrays x and y, treats each index as a magnitude and phase, and writes a
' filtered copy into x2 and y2. It also plots arrays as line graphs, lays out four picture boxes
' around the group boxes, and steps the TextBox8 value. CalcFilter's cutoffs are indices, HPf*M
' and LPf*M. Resizing and editing TextBox8 both end in CalcAndDisp, but only once bStartUpFlg is
' False, so nothing recalculates during startup.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' s picks the filter mode, and an unmatched s leaves x2 and y2 untouched. The cutoffs are n1 =
    ''' HPf*M and n2 = LPf*M. For example, HPf 0.1, LPf 0.3 and M 100 give n1 10 and n2 30. Every
    ''' attenuating mode divides by n2, so LPf*M must round to a nonzero integer.
    ''' </summary>
    Sub CalcFilter(ByVal s As Object, ByRef x As Object, ByRef y As Object, ByRef x2 As Object, ByRef y2 As Object, ByVal HPf As Object, ByVal LPf As Object, ByVal N As Object, ByVal M As Object, ByVal delay As Object)

        Dim i As Integer, n1 As Integer, n2 As Integer
        Dim cs As Double, t As Double
        Dim rho As Double, th As Double
        ' cs is one phase offset, the same for every index. The -3dB, -6dB, -12dB and -24dB modes
        ' add it 1, 2, 3 and 4 times.
        cs = (-delay * (-HPf * 3.1415 / M + 1 / LPf / M))
        t = 2 * Math.PI / N
        n1 = HPf * M
        n2 = LPf * M
        Select Case s
            Case "RECTANG"
                For i = 0 To N - 1
                    ' Keeps indices n1 through n2 inclusive and zeroes everything else. With n1 10
                    ' and n2 30, indices 10 to 30 pass.
                    If i < n1 Or i > n2 Then
                        x2(i) = 0
                        y2(i) = 0
                    Else
                        x2(i) = x(i)
                        y2(i) = y(i)
                    End If
                Next
            Case "NON"
                For i = 0 To N - 1
                    x2(i) = x(i)
                    y2(i) = y(i)
                Next
            Case "-3dB"
                ' With no low cutoff, only the upper roll-off applies and index 0 is processed.
                ' Otherwise the loop starts at 1, because n1 / i would divide by zero at i = 0.
                If n1 = 0 Then
                    For i = 0 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        ' Amplitude gain. At i = n2 it is 10^-0.15, about 0.708, which is -3 dB.
                        ' At i = 2*n2 it is about 0.5, which is -6 dB.
                        rho = rho * 10 ^ (-0.15 * i / n2)
                        th = th + cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                Else
                    For i = 1 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        ' The second factor mirrors the first below n1. At i = n1 it is also about
                        ' 0.708.
                        rho = rho * 10 ^ (-0.15 * i / n2) * 10 ^ (-0.15 * n1 / i)
                        th = th + cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                    ' Index 0 was skipped by the loop, so it is cleared here.
                    x2(0) = 0
                    y2(0) = 0
                End If
            Case "-6dB"
                If n1 = 0 Then
                    For i = 0 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        ' Twice the -3dB exponent, so i = n2 gives 10^-0.3, about 0.501.
                        rho = rho * 10 ^ (-0.3 * i / n2)
                        th = th + 2 * cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                Else
                    For i = 1 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        rho = rho * 10 ^ (-0.3 * i / n2) * 10 ^ (-0.3 * n1 / i)
                        th = th + 2 * cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                    x2(0) = 0
                    y2(0) = 0
                End If
            Case "-12dB"
                If n1 = 0 Then
                    For i = 0 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        ' i = n2 gives 10^-0.6, about 0.251.
                        rho = rho * 10 ^ (-0.6 * i / n2)
                        th = th + 3 * cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                Else
                    For i = 1 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        rho = rho * 10 ^ (-0.6 * i / n2) * 10 ^ (-0.6 * n1 / i)
                        th = th + 3 * cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                    x2(0) = 0
                    y2(0) = 0
                End If
            Case "-24dB"
                If n1 = 0 Then
                    For i = 0 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        ' i = n2 gives 10^-1.2, about 0.063.
                        rho = rho * 10 ^ (-1.2 * i / n2)
                        th = th + 4 * cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                Else
                    For i = 1 To N - 1
                        rho = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        th = Math.Atan2(y(i), x(i))
                        rho = rho * 10 ^ (-1.2 * i / n2) * 10 ^ (-1.2 * n1 / i)
                        th = th + 4 * cs
                        x2(i) = rho * Math.Cos(th)
                        y2(i) = rho * Math.Sin(th)
                    Next
                    x2(0) = 0
                    y2(0) = 0
                End If
            ' Scales x and y directly and leaves the phase unchanged. At i = n2 the factor is
            ' e^-1, about 0.368.
            Case "GAUSS"
                If n1 = 0 Then
                    For i = 0 To N - 1
                        x2(i) = x(i) * Math.Exp(-((i / n2) ^ 2))
                        y2(i) = y(i) * Math.Exp(-((i / n2) ^ 2))
                    Next
                Else
                    For i = 1 To N - 1
                        x2(i) = x(i) * Math.Exp(-((i / n2) ^ 2)) * Math.Exp(-((n1 / i) ^ 2))
                        y2(i) = y(i) * Math.Exp(-((i / n2) ^ 2)) * Math.Exp(-((n1 / i) ^ 2))
                    Next
                    x2(0) = 0
                    y2(0) = 0
                End If
        End Select
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Draws the page into the fixed rectangle 50, 100, 200, 300 on the printer Graphics.
        DrawDataOnGraphics(e.Graphics, 50, 100, 200, 300)
    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Sub DrawDataOnGraphics(ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
    End Sub
    ''' <summary>
    ''' Plots N samples of x from offset S onto a Graphics surface through Graph3. calcMaxMin is
    ''' given S+N and supplies mu and mi, which become the vertical range.
    ''' </summary>
    Sub DrawDataA(ByVal gg As Graphics, ByRef x() As Double, ByVal S As Integer, ByVal N As Integer, ByVal M As Integer, ByVal cl As Color)
        Dim mu As Double, mi As Double, gH As Single
        Dim gr As Graph3
        Dim i As Integer

        ' Half of the height left below a 200-pixel top band. A height of 638 gives (638-238)/2-2
        ' = 198.
        gH = (Me.Height - 200 - 28 - 10) / 2 - 2
        calcMaxMin(x, S + N, mu, mi)
        gr = New Graph3(gg, 10, 200, Me.Width - 10, gH, 0, mi, N - 1, mu)
        ' Tick spacing becomes a quarter of M. N 1024 and M 256 give 16 ticks at 0, 64, … 960. An
        ' M of 2 or less rounds to 0 here, so N / M below would divide by zero.
        M = M / 4
        gr.DrawAxis(0, N - 1, mi, mu, Color.Black, 1, "T")
        For i = 0 To N / M - 1
            ' Each tick spans 1/80 of the value range either side of zero.
            gr.DrawLine(i * M, -(mu - mi) / 80, i * M, +(mu - mi) / 80, Color.Red, 1)
        Next
        ' PutAPoint sets the starting pen position, and each DrawLineTo extends the trace from the
        ' previous point.
        gr.PutAPoint(0, x(0 + S), cl, 1)
        For i = 0 To N - 1
            gr.DrawLineTo(i, x(i + S), cl, 1)
        Next
    End Sub
    ''' <summary>
    ''' Plots N samples of x from offset S into a PictureBox. Unlike DrawDataA, it takes max and min
    ''' from the caller, so several traces can share one scale.
    ''' </summary>
    Sub DrawData(ByRef pic As PictureBox, ByRef x() As Double, ByVal S As Integer, ByVal N As Integer, ByVal M As Integer, ByVal cl As Color, ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String)

        Dim gr As Graph
        Dim i As Integer
        ' The menu override runs before the orange test below. When it is checked, every label
        ' takes the 15 branch.
        If 線黒色ToolStripMenuItem.Checked Then
            cl = Color.Black
        End If
        gr = New Graph(pic, 0, N - 1, min, max, 20, 20)
        M = M / 4
        gr.Axis(0, N - 1, min, max, Color.Black, 1, "T")
        For i = 0 To N / M - 1
            gr.Line(i * M, -(max - min) / 80, i * M, +(max - min) / 80, Color.Red, 1)
        Next
        gr.PutAPoint(0, x(0 + S), cl, 1)
        ' Starts at 1 because PutAPoint already placed sample 0.
        For i = 1 To N - 1
            gr.LineTo(i, x(i + S), cl, 1)
        Next
        If cl = Color.Orange Then
            gr.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 30)
        Else
            gr.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 15)
        End If
    End Sub

    ''' <summary>
    ''' uH is the bottom of the tallest group box plus an 8-pixel gap. Every picture box starts at
    ''' or below uH.
    ''' </summary>
    Sub FormSizePosAdjust(ByVal TopPos As Single)
        Dim gH As Single, uH As Single

        uH = Max(GroupBox1.Height, GroupBox2.Height, GroupBox3.Height)
        uH = uH + GroupBox1.Top + 8
        ' Arrangement 0 or 1 gives a 2×2 grid with boxes 1 and 2 on the left and 3 and 4 on the
        ' right. Any other value stacks 1, 3 and 2 in the left column and puts 4 beside 3.
        If WindowGraphArrangeType < 2 Then
            gH = (Me.Height - uH - 28 - 8) / 2 - 2
            PictureBox1.Left = 2
            ' Width 816 gives a column width of 398 and a right column starting at 402.
            PictureBox3.Left = (Me.Width - 16) / 2 + 2
            PictureBox2.Left = 2
            PictureBox4.Left = (Me.Width - 16) / 2 + 2
            PictureBox1.Width = (Me.Width - 16) / 2 - 2
            PictureBox3.Width = (Me.Width - 16) / 2 - 2
            PictureBox2.Width = (Me.Width - 16) / 2 - 2
            PictureBox4.Width = (Me.Width - 16) / 2 - 2
            PictureBox1.Top = uH
            PictureBox3.Top = uH
            PictureBox2.Top = gH + uH + 2
            PictureBox4.Top = gH + uH + 2
            PictureBox1.Height = gH
            PictureBox3.Height = gH
            PictureBox2.Height = gH
            PictureBox4.Height = gH
        Else
            ' Three rows. Height 700 with uH 200 gives (700-236)/3-2, about 152.7.
            gH = (Me.Height - uH - 28 - 8) / 3 - 2
            PictureBox1.Left = 2
            PictureBox3.Left = 2
            PictureBox2.Left = 2
            PictureBox4.Left = (Me.Width - 16) / 2 + 2
            PictureBox1.Width = (Me.Width - 16) / 2 - 2
            PictureBox3.Width = (Me.Width - 16) / 2 - 2
            PictureBox2.Width = (Me.Width - 16) / 2 - 2
            PictureBox4.Width = (Me.Width - 16) / 2 - 2
            PictureBox1.Top = uH
            PictureBox3.Top = gH + uH + 2
            PictureBox2.Top = 2 * gH + uH + 2 + 2
            PictureBox4.Top = gH + uH + 2
            PictureBox1.Height = gH
            PictureBox3.Height = gH
            PictureBox2.Height = gH
            PictureBox4.Height = gH
        End If
        ' A negative Top puts Button5 above the form's client area.
        Button5.Top = -100

        ' The layout change only redraws after startup, when the data CalcAndDisp needs is in
        ' place.
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
    End Sub
    ''' <summary>
    ''' Up and Down step by 0.01, and PageUp and PageDown step by 1. The result is clamped to 0.01
    ''' through 10. Each Text assignment raises TextChanged, so a clamped step runs CalcAndDisp
    ''' twice. Val reads non-numeric text as 0, which the clamp raises to 0.01.
    ''' </summary>
    Private Sub TextBox8_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox8.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox8.Text = Str(0.01 + Val(TextBox8.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox8.Text = Str(1.0 + Val(TextBox8.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox8.Text = Str(-0.01 + Val(TextBox8.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox8.Text = Str(-1.0 + Val(TextBox8.Text))
        End If
        If Val(TextBox8.Text) < 0.01 Then
            TextBox8.Text = "0.01"
        End If
        If Val(TextBox8.Text) > 10 Then
            TextBox8.Text = "10"
        End If
    End Sub

    Private Sub TextBox8_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox8.MouseWheel
        Dim value As Double
        value = Val(TextBox8.Text)
        ' A standard notch reports a Delta of 120, so each notch moves the value by 0.01.
        value = value + e.Delta / 120 / 100

        ' The \ operator converts value * 100 to an integer before dividing, which leaves two
        ' decimals. For example, 1.234 becomes 123 and then 1.23.
        value = (value * 100 \ 1) / 100
        TextBox8.Text = Trim(Format(value, "0.00"))
        If Val(TextBox8.Text) < 0.01 Then
            TextBox8.Text = "0.01"
        End If
        If Val(TextBox8.Text) > 10 Then
            TextBox8.Text = "10"
        End If
    End Sub

    Private Sub TextBox8_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.Move

    End Sub

    ''' <summary>
    ''' Every text change after startup recalculates, including those made by the key and wheel
    ''' handlers above.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub
End Class
