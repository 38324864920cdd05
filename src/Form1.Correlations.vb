' Computes correlation waveforms between input data and a reference wave, draws them into three
' picture boxes, and also provides two in-place array helpers for d-step differencing and d-sample
' moving sums. Correlations reads its reference type, offsets and display options directly from
' form controls, fills local buffers, scales each one with calcMaxMin, and hands it to DrawData or
' DrawFFT. The key, wheel and check handlers adjust or clamp control values and then call
' CalcAndDisp, unless bStartUpFlg is set. Because they write back to Text, KeyUp and MouseWheel
' edits go through the matching TextChanged handler, which does the recalculation.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    '### 微分.
    Public Sub CalcDifferential(ByVal x() As Double, ByVal N As Integer, ByVal d As Integer)
        ' The array parameter is ByVal, so x(i) writes still reach the caller's array. buf(N) has
        ' N+1 slots because VB uses the upper bound, and only indexes 0..N-1 are used.
        Dim buf(N) As Double

        Dim i As Integer

        ' When d is outside 1..N-2, nothing is done and x is left exactly as passed in.
        If (d >= 1 And d <= N - 2) Then

            ' The last d slots have no partner x(i+d), so they are set to 0. Example:
            ' x={1,4,9,16,25}, N=5, d=2 gives {8,12,16,0,0}.
            For i = N - 1 To N - d Step -1
                buf(i) = 0
            Next

            For i = 0 To N - d - 1
                buf(i) = x(i + d) - x(i)
            Next

            ' The result is copied back only after it is complete, so the differences are taken
            ' from the original values and not from ones already overwritten.
            For i = 0 To N - 1
                x(i) = buf(i)
            Next

        End If

    End Sub


    '###積分.
    Public Sub CalcIntegral(ByVal x() As Double, ByVal N As Integer, ByVal d As Integer)
        ' Replaces x in place with the sum of the d samples starting at each index. The same d
        ' range guard and zeroed tail are used as in CalcDifferential.
        Dim buf(N) As Double

        Dim i, j As Integer

        If (d >= 1 And d <= N - 2) Then

            ' Example: x={1,2,3,4,5}, N=5, d=2 gives buf={3,5,7,0,0}, with the last d entries
            ' zeroed by the loop below.
            For i = 0 To N - d - 1
                For j = 0 To d - 1
                    buf(i) += x(i + j)
                Next

            Next


            For i = N - 1 To N - d Step -1
                buf(i) = 0
            Next

            For i = 0 To N - 1
                x(i) = buf(i)
            Next

        End If

    End Sub


    '###相関波形計算
    Public Sub Correlations(ByRef pic2 As PictureBox, ByRef pic3 As PictureBox, ByRef pic4 As PictureBox, ByVal x0() As Double, ByVal x() As Double, ByVal N As Integer, ByVal M As Integer, ByVal L As Integer, ByVal G As Integer, ByVal DF As Integer, ByVal DLY As Integer)
        ' All three buffers have N+1 slots. Index N is needed by the lag loop, which writes buf3
        ' up to index N when d reaches N/2.
        Dim buf(N) As Double
        Dim buf2(N) As Double
        Dim buf3(N) As Double

        Dim i, d As Integer

        '####################

        '### 相関計算範囲取得
        Dim t As Integer
        Dim k As Double

        ' Returns before anything is cleared or drawn when the value in TextBox3 exceeds the one
        ' in TextBox1.
        If (Val(TextBox3.Text) > Val(TextBox1.Text)) Then
            MessageBox.Show("周期点よりFFT範囲を大きくしてください。", "注意", MessageBoxButtons.OK)
            Exit Sub
        End If

        '### チェックボックスでの参照波指定
        If (RadioButton25.Checked = True Or RadioButton27.Checked = True) Then

            '######
            '### 単純相関
            '######
            Dim sum As Double

            Dim wmax, wmin, c2max, c2min, aptmax, aptmin As Double
            Dim Str As String

            '#参照波計算
            k = Val(TextBox12.Text)
            ' d is an Integer, so M*k is rounded to a whole sample shift. Example: M=100, k=0.25
            ' gives a lag of 25 samples.
            d = M * k

            '#参照波計算
            If (RadioButton27.Checked = True) Then
                '### もう一つの入力データを参照波にする場合.  
                For i = 0 To N - 1
                    ' With RadioButton27 the reference is the input itself, so the lag sum below
                    ' becomes the autocorrelation of x.
                    buf(i) = x(i)
                Next
            Else
                '### 単純な正負１の矩形波の場合
                For i = 0 To N - 1
                    buf(i) = x0(i)
                Next
            End If

            '#相関計算
            For i = 0 To N - 1
                buf2(i) = 0
                buf3(i) = 0
            Next

            ' Pointwise product of x with the reference delayed by d, not a sum. Where i-d falls
            ' outside 0..N-1 the entry is 0.
            For i = 0 To N - 1                       '### 変数anに対する相関
                If (i - d < 0 Or i - d > N - 1) Then
                    buf2(i) = 0
                Else
                    buf2(i) = x(i) * buf(i - d)
                End If
            Next

            '###補相関計算
            For d = (-N) / 2 To N / 2
                sum = 0
                For i = 0 To N - 1
                    If (i - d < 0 Or i - d > N - 1) Then
                        sum = sum + 0
                    Else
                        sum = sum + x(i) * buf(i - d)
                    End If
                Next
                buf3(d + N / 2) = sum
            Next

            '###絶対値
            If (CheckBox12.Checked = True) Then
                ' Only indexes 0..N-1 are made absolute. The lag +N/2 entry at index N keeps its
                ' sign.
                For i = 0 To N - 1
                    buf3(i) = System.Math.Abs(buf3(i))
                Next
            End If
            '#### 画面描画
            calcMaxMin(buf, N, wmax, wmin)
            calcMaxMin(buf2, N, c2max, c2min)
            calcMaxMin(buf3, N, aptmax, aptmin)


            '####################
            If (CheckBox1.Checked = False) Then
                ' When CheckBox1 is checked the old plots are not cleared, so the new traces are
                ' overlaid on them.
                Call DrawDataCLEAR(pic2, Color.White)
                Call DrawDataCLEAR(pic3, Color.White)
                Call DrawDataCLEAR(pic4, Color.White)

            End If

            ' A flat reference wave would give a zero vertical span, so the scale is widened to
            ' ±1.
            If (Math.Abs(wmax - wmin) < 0.0001) Then
                wmax = 1
                wmin = -1
            End If

            If (CheckBox3.Checked = True) Then
                If (CheckBox13.Checked = True) Then
                    Str = "Ref.Wave"
                Else
                    Str = ""
                End If
                DrawData(pic2, buf, 0, N, M, Color.DarkBlue, wmax, wmin, Str)
            Else
                If (CheckBox13.Checked = True) Then
                    Str = "Ref.Wave(Part)"
                Else
                    Str = ""
                End If
                ' The partial view starts at M*(L-DF)/2 and runs M*DF samples. Example: M=100,
                ' L=10, DF=4 draws samples 300..699, the middle DF periods of L.
                DrawData(pic2, buf, M * (L - DF) / 2, M * DF, M, Color.DarkBlue, wmax, wmin, Str)
            End If

            If (CheckBox3.Checked = True) Then
                If (CheckBox13.Checked = True) Then
                    Str = "Simple Corr."
                Else
                    Str = ""
                End If
                DrawData(pic3, buf2, 0, N, M, Color.DarkOliveGreen, c2max, c2min, Str)
            Else
                If (CheckBox13.Checked = True) Then
                    Str = "Simple Corr(Part)"
                Else
                    Str = ""
                End If
                DrawData(pic3, buf2, M * (L - DF) / 2, M * DF, M, Color.DarkOliveGreen, c2max, c2min, Str)
            End If

            If (Math.Abs(aptmax - aptmin) < 0.0001) Then        '#==0のエラー対策
                aptmax = 1
                aptmin = -1
            End If

            If (CheckBox3.Checked = True) Then
                If (CheckBox13.Checked = True) Then
                    Str = "Int.Corr"
                Else
                    Str = ""
                End If
                DrawData(pic4, buf3, 0, N, M, Color.DarkOliveGreen, aptmax, aptmin, Str)
            Else
                If (CheckBox13.Checked = True) Then
                    Str = "Int.Corr(Part)"
                Else
                    Str = ""
                End If
                DrawData(pic4, buf3, M * (L - DF) / 2, M * DF, M, Color.DarkOliveGreen, aptmax, aptmin, Str)
            End If

        ElseIf (RadioButton24.Checked = True Or RadioButton23.Checked = True) Then   '#チェックボックスでの　参照波指定

            Dim sfrq, ph, alfa, f As Double
            Dim sum As Double
            Dim wmax, wmin, aptmax, aptmin, c2max, c2min As Double
            Dim str As String

            sfrq = Val(TextBox11.Text) 'TEXTBOX11が掃引周波数
            ph = Val(TextBox12.Text) 'TEXTBOX12が初期位相
            ' Sweeps t from 1 to N-1, building a reference for each t and storing one correlation
            ' sum in buf3(t). buf3(0) stays 0.
            For t = 1 To N - 1
                '#### トーン用の時は、ごく狭い帯域での相関が得られる。
                If (RadioButton24.Checked = True) Then
                    '#################
                    'ガウシアンフィルタにかけたトーンを使用
                    '#################
                    '参照波計算
                    alfa = Val(TextBox15.Text)
                    f = Val(TextBox25.Text)
                    For i = 0 To N - 1
                        ' The Gaussian envelope peaks at i=N/2+ph and falls to 1/e at M/alfa
                        ' samples from there. The sine advances t/M² cycles per sample, shifted by
                        ' DLY/M cycles.
                        buf(i) = Math.Exp(-((alfa / M) * (i - ph - N / 2)) ^ 2) * Math.Sin(2 * Math.PI * (ph + (CDbl(t) * i / M - DLY) / M))
                    Next

                    '相関計算
                    sum = 0
                    For i = 0 To N - 1
                        ' i-t is never above N-1, so this test only drops samples before index t.
                        ' Each sum therefore covers i=t..N-1.
                        If (i - t < 0 Or i - t > N - 1) Then
                            sum = sum + 0
                        Else
                            sum = sum + x(i) * buf(i)
                        End If
                    Next
                    buf3(t) = sum
                    '－－－－－

                    '### トーン
                ElseIf (RadioButton23.Checked = True) Then
                    '#参照波計算
                    '### 参照波を掃引正弦波にする.
                    For i = 1 To N - 1
                        ' The plain tone uses the same swept phase as the Gaussian case. Example:
                        ' M=10, t=5 gives 0.05 cycles per sample, which is a 20-sample period.
                        buf(i) = Math.Sin(2 * Math.PI * (ph + (CDbl(t) * i / M - DLY) / M))
                    Next

                    sum = 0
                    For i = 0 To N - 1
                        If (i - t < 0 Or i - t > N - 1) Then
                            sum = sum + 0
                        Else
                            sum = sum + x(i) * buf(i)
                        End If
                    Next
                    buf3(t) = sum
                End If

            Next

            '###絶対値
            If (CheckBox12.Checked = True) Then
                For i = 0 To N - 1
                    buf3(i) = System.Math.Abs(buf3(i))
                Next
            End If

            '###相関計算

            If (RadioButton24.Checked = True) Then
                '#################
                'ガウシアンフィルタにかけたトーンを使用
                '#################
                '参照波計算
                alfa = Val(TextBox15.Text)
                f = Val(TextBox25.Text)
                ' After the sweep, buf is rebuilt at the fixed frequency sfrq from TextBox11. The
                ' reference shown in pic2 and used for buf2 is this wave, not the last swept one.
                For i = 0 To N - 1
                    buf(i) = Math.Exp(-((alfa / M) * (i - ph - N / 2)) ^ 2) * Math.Sin(2 * Math.PI * (ph + sfrq * i / M))
                Next

                '### トーン
            ElseIf (RadioButton23.Checked = True) Then
                '#参照波
                For i = 0 To N - 1
                    buf(i) = Math.Sin(2 * Math.PI * (ph + (sfrq * i - DLY) / M))
                Next
            End If

            '###単純相関
            d = M * k
            For i = 0 To N - 1
                If (i - d < 0 Or i - d > N - 1) Then
                    buf2(i) = 0
                Else
                    buf2(i) = x(i) * buf(i - d)
                End If
            Next

            '#### 画面描画
            calcMaxMin(buf, N, wmax, wmin)
            calcMaxMin(buf2, N, c2max, c2min)
            calcMaxMin(buf3, N, aptmax, aptmin)

            '#####################
            If (CheckBox1.Checked = False) Then
                Call DrawDataCLEAR(pic2, Color.White)
                Call DrawDataCLEAR(pic3, Color.White)
                Call DrawDataCLEAR(pic4, Color.White)
            End If
            '###########################

            If (Math.Abs(wmax - wmin) < 0.0001) Then        '#==0のエラー対策
                wmax = 1
                wmin = -1
            End If

            If (CheckBox3.Checked = True) Then
                If (CheckBox13.Checked = True) Then
                    str = "Ref.Wave"
                Else
                    str = ""
                End If
                DrawData(pic2, buf, 0, N, M, Color.DarkBlue, wmax, wmin, str)
            Else
                If (CheckBox13.Checked = True) Then
                    str = "Ref.Wave(Part)"
                Else
                    str = ""
                End If
                DrawData(pic2, buf, M * (L - DF) / 2, M * DF, M, Color.DarkBlue, wmax, wmin, str)
            End If

            If (Math.Abs(c2max - c2min) < 0.0001) Then      '#==0のエラー対策
                c2max = 1
                c2min = -1
            End If

            If (CheckBox3.Checked = True) Then
                If (CheckBox13.Checked = True) Then
                    str = "Simple Corr."
                Else
                    str = ""
                End If
                DrawData(pic3, buf2, 0, N, M, Color.DarkOliveGreen, c2max, c2min, str)
            Else
                If (CheckBox13.Checked = True) Then
                    str = "Simple Corr.(Part)"
                Else
                    str = ""
                End If
                DrawData(pic3, buf2, M * (L - DF) / 2, M * DF, M, Color.DarkOliveGreen, c2max, c2min, str)
            End If

            If (Math.Abs(aptmax - aptmin) < 0.0001) Then        '#==0のエラー対策
                aptmax = 1
                aptmin = -1
            End If

            If (CheckBox4.Checked = True) Then
                str = "LOG"
                ' In LOG mode the floor is set four decades below the peak, so a logarithmic axis
                ' has a finite lower bound.
                aptmin = aptmax / 10000
            Else
                str = "LIN"
            End If

            '################

            If (CheckBox13.Checked = True) Then
                str = "Sweeped Sin"
            Else
                str = ""
            End If
            ' The sweep result is always drawn as bars. CheckBox2 adds a line trace over the same
            ' data.
            DrawFFT(pic4, buf3, G * M / L, M, Color.Blue, "BAR", str, aptmax, aptmin, str)

            If (CheckBox13.Checked = True) Then
                str = "Sweeped Sin"
            Else
                str = ""
            End If
            If (CheckBox2.Checked = True) Then
                DrawFFT(pic4, buf3, G * M / L, M, Color.Blue, "LINE", str, aptmax, aptmin, str)
            End If

        End If

    End Sub

    Private Sub TextBox11_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox11.KeyUp
        ' Up/Down step by 0.01 and PageUp/PageDown by 1. Writing Text raises TextChanged, which
        ' recalculates.
        If (e.KeyCode = Keys.Up) Then
            TextBox11.Text = Str(0.01 + Val(TextBox11.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox11.Text = Str(1 + Val(TextBox11.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox11.Text = Str(-0.01 + Val(TextBox11.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox11.Text = Str(-1 + Val(TextBox11.Text))
        End If

        ' The sweep frequency is held to 0..10 after every key step.
        If (Val(TextBox11.Text) > 10) Then
            TextBox11.Text = "10"
        End If
        If (Val(TextBox11.Text) < 0) Then
            TextBox11.Text = "0"
        End If
    End Sub

    Private Sub TextBox11_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox11.MouseWheel
        Dim a As Double
        a = Val(TextBox11.Text)
        ' A standard wheel notch of 120 adds 0.1.
        a = a + e.Delta / 1200
        ' \ rounds its operands to whole numbers first, so this snaps to a 0.1 grid. Example: 1.26
        ' becomes 12.6, then 13, then 1.3, shown as "1.30".
        a = ((a * 10) \ 1) / 10

        TextBox11.Text = Trim(Format(a, "0.00"))

        If (Val(TextBox11.Text) > 10) Then
            TextBox11.Text = "10"
        End If
        If (Val(TextBox11.Text) < 0) Then
            TextBox11.Text = "0"
        End If
    End Sub


    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        ' During startup the controls are still being filled, so recalculation is skipped until it
        ' is finished.
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        Call CalcAndDisp()
    End Sub

    Private Sub TextBox12_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox12.KeyUp
        If (e.KeyCode = Keys.Up) Then
            ' No clamp is applied here. The ±100 limit is enforced in TextBox12_TextChanged.
            TextBox12.Text = Str(1 + Val(TextBox12.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox12.Text = Str(10 + Val(TextBox12.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox12.Text = Str(-1 + Val(TextBox12.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox12.Text = Str(-10 + Val(TextBox12.Text))
        End If
    End Sub

    Private Sub TextBox12_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseWheel

        Dim a As Double
        a = Val(TextBox12.Text)
        ' A notch adds 0.05, and the next line snaps to a 0.05 grid. Example: 0.12 plus 0.05 is
        ' 0.17, times 20 is 3.4, rounded to 3, giving 0.15.
        a = a + e.Delta / 2400
        a = ((a * 20) \ 1) / 20
        TextBox12.Text = Trim(Format(a, "0.00"))
    End Sub

    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged

        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 

        ' Clamping sets Text, which raises TextChanged again. The nested call sees an in-range
        ' value and recalculates, and then this call recalculates as well.
        If (Val(TextBox12.Text) > 100) Then
            TextBox12.Text = "100"
        End If
        If (Val(TextBox12.Text) < -100) Then
            ' The leading space matches what Str produces for numbers, and Val ignores it.
            TextBox12.Text = " -100"
        End If

        Call CalcAndDisp()

    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        Call CalcAndDisp()
    End Sub

    ''' <summary>
    ''' With grouped radio buttons, CheckedChanged fires for both the button turning off and the one
    ''' turning on. A switch can therefore call CalcAndDisp twice.
    ''' </summary>
    Private Sub RadioButton25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton25.CheckedChanged
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        Call CalcAndDisp()
    End Sub

    Private Sub RadioButton23_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton23.CheckedChanged
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        Call CalcAndDisp()
    End Sub

    Private Sub RadioButton24_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton24.CheckedChanged
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        Call CalcAndDisp()
    End Sub

    Private Sub RadioButton27_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton27.CheckedChanged
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        Call CalcAndDisp()
    End Sub


    Private Sub TextBox13_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox13.KeyUp
        If (e.KeyCode = Keys.Up) Then
            ' Steps are 0.1 and 1. The value is then held to 0.05..20.
            TextBox13.Text = Str(0.1 + Val(TextBox13.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox13.Text = Str(1 + Val(TextBox13.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox13.Text = Str(-0.1 + Val(TextBox13.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox13.Text = Str(-1 + Val(TextBox13.Text))
        End If

        If (Val(TextBox13.Text) > 20) Then
            TextBox13.Text = "20"
        End If
        If (Val(TextBox13.Text) < 0.05) Then
            TextBox13.Text = "0.05"
        End If
    End Sub

    Private Sub TextBox13_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox13.MouseWheel
        Dim a As Double
        a = Val(TextBox13.Text)
        a = a + e.Delta / 2400
        ' Snaps to a 0.05 grid in the same way as the TextBox12 wheel handler. Str is used here
        ' instead of Format, so the decimals are not padded.
        a = ((a * 20) \ 1) / 20

        TextBox13.Text = Trim(Str(a))

        If (Val(TextBox13.Text) > 20) Then
            TextBox13.Text = "20"
        End If

        If (Val(TextBox13.Text) < 0.05) Then
            TextBox13.Text = "0.05"
        End If
    End Sub

    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged
        If (bStartUpFlg = True) Then Exit Sub   '#プログラム起動中なら、演算反映を待つ。 
        ' Typed text bypasses the key and wheel clamps, so only values between 0.01 and 100
        ' recalculate, and only while RadioButton32 is checked.
        If (RadioButton32.Checked = True And Val(TextBox13.Text) > 0.01 And Val(TextBox13.Text) < 100) Then
            Call CalcAndDisp()
        End If
    End Sub

    Private Sub RadioButton28_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton28.CheckedChanged

        If (bStartUpFlg = True) Then Exit Sub       '#プログラム起動中なら、演算反映を待つ
        ' RadioButton28 and RadioButton29 changes are ignored until RadioButton32 is checked.
        If (RadioButton32.Checked <> True) Then Exit Sub    '#まだ、波形表示が始まってないなら

        Call CalcAndDisp()
    End Sub

    Private Sub RadioButton29_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton29.CheckedChanged
        If (bStartUpFlg = True) Then Exit Sub       '#プログラム起動中なら、演算反映を待つ。
        If (RadioButton32.Checked <> True) Then Exit Sub    '#まだ、波形表示が始まってないなら

        Call CalcAndDisp()
    End Sub
End Class
