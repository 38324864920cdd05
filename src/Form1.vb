' Holds the input form of a signal and spectrum tool. Each numeric TextBox steps its value on
' arrow, page and wheel input and forces it back into a fixed range. The TextChanged and
' CheckedChanged handlers then call CalcAndDisp, but only after bStartUpFlg has been cleared at
' the end of Form1_Load. The drawing and math helpers work in place on Double arrays: AddNoise
' mixes white or pink noise into a buffer or clips it, calcLog10 turns magnitudes into decades
' above a base, and DrawFFT plots a spectrum with ticks at the harmonics of the bin M.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True until Form1_Load finishes. This stops the TextChanged and CheckedChanged handlers
    ''' that fire while the designer sets initial values from calling CalcAndDisp before the form is
    ''' ready.
    ''' </summary>
    Dim bStartUpFlg As Boolean = True
    Dim bOnWriteGraph As Boolean = False
    Dim flagAfterLoad As Boolean = False
    ''' <summary>
    ''' Each work array has maxdata + 1 elements (indices 0 to 32768), so a buffer of up to 32769 samples
    ''' fits without resizing.
    ''' </summary>
    Dim XX(maxdata) As Double     'ＫＬＭ法用の変数
    Dim XFIR(maxdata) As Double     'ＫＬＭ法用の変数
    Dim Xxx(maxdata) As Double    'ＫＬＭ法用の変数
    Dim FFT(maxdata) As Double     'ＫＬＭ法用の変数
    Dim FFT2(maxdata) As Double    'ＫＬＭ法用の変数
    Dim DistF(maxdata) As Double
    Dim ResWave(maxdata) As Double
    Dim WindowGraphArrangeType As Integer = 0
    ''' <summary>
    ''' This is the upper limit for TextBox2 and TextBox4, and the value their clamps write.
    ''' </summary>
    Const Fac As Double = 1000
    ' GroupBox4の2列目 (TextBox25) のX位置: 100に、ラベル列7と入力列66の間隔59を足す
    Const Form1Space As Integer = 159

    ''' <summary>
    ''' InitializeComponent sets the designer values, and each change it makes raises the handlers
    ''' below while bStartUpFlg is still True.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' TextBox7_TextChanged passes the same argument, so resizing and that text edit lay the
        ' form out the same way.
        FormSizePosAdjust(150)
    End Sub '------------------------------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' More than one process with this executable's name means another copy is running; Cancel
        ' ends the program at once, and OK carries on with a second copy.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            If MsgBox("既に起動しています。" & vbCr & "このまま続けますか？Yes" & vbCr & "中止しますか？Cancel", MsgBoxStyle.OkCancel, "選択") = MsgBoxResult.Cancel Then
                End
            End If
        End If
        ' All three group boxes start disabled; nothing in this file turns them back on.
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        GroupBox6.Enabled = False
        ' Setting a negative Top moves these debug controls outside the visible area rather than
        ' removing them, so code that uses them still finds them.
        If isDebug = False Then
            Me.TextBox26.Top = -1000
            Me.Button2.Top = -200
            Me.Button5.Top = -200
        End If

        ' The flag is cleared only as the last setup step, so the group box and debug changes
        ' above cannot trigger a calculation.
        bStartUpFlg = False
        Me.Text = Me.Text + "  (C)Example Signal Works"
    End Sub '------------------------------------------------------------------------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Up and Down step by 1, and PageUp and PageDown by 10. Each write raises TextChanged, so a
    ''' press past a limit calculates twice: from 16, Up writes " 17" and CalcAndDisp runs with 17,
    ''' then the clamp writes "16" and it runs again.
    ''' </summary>
    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox1.Text = Str(1 + Val(TextBox1.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox1.Text = Str(10 + Val(TextBox1.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox1.Text = Str(-1 + Val(TextBox1.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox1.Text = Str(-10 + Val(TextBox1.Text))
        End If
        ' The clamp runs after every key release, not only after arrow keys, so a typed "1"
        ' becomes "2" as soon as the key comes up.
        If Val(TextBox1.Text) < 2 Then TextBox1.Text = "2"
        If Val(TextBox1.Text) > 16 Then TextBox1.Text = "16"
    End Sub     '-------------------------------------------------------------------------------------------------------------------------
    Private Sub TextBox1_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LocationChanged
    End Sub

    Private Sub TextBox1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseWheel
        ' One standard wheel notch has a Delta of 120, so each notch moves the value by 1. Fix
        ' truncates toward zero, so a partial Delta of 40 turns 5 into 5.33, and that truncates
        ' back to 5.
        Dim dTemp As Double = Val(Me.TextBox1.Text)
        dTemp += e.Delta / 120
        dTemp = Fix(dTemp)
        ' Str puts a leading space before non-negative numbers; Trim removes it.
        Me.TextBox1.Text = Trim(Str(dTemp))
        If Val(TextBox1.Text) < 2 Then TextBox1.Text = "2"
        If Val(TextBox1.Text) > 16 Then TextBox1.Text = "16"
    End Sub '--------------------------------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Any edit, including a half-typed value, recalculates once startup is over.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If bStartUpFlg = False Then CalcAndDisp()
    End Sub '--------------------------------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Up and Down step by 0.01 and the page keys by 1, and the result is then held between 0.1 and
    ''' Fac.
    ''' </summary>
    Private Sub TextBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox2.Text = Str(0.01 + Val(TextBox2.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox2.Text = Str(1 + Val(TextBox2.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox2.Text = Str(-0.01 + Val(TextBox2.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox2.Text = Str(-1 + Val(TextBox2.Text))
        End If
        If Val(TextBox2.Text) < 0.1 Then TextBox2.Text = "0.1"
        If Val(TextBox2.Text) > Fac Then TextBox2.Text = CStr(Fac)
    End Sub    '-------------------------------------------------------------------------------------------------------------------------

    Private Sub TextBox2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox2.MouseWheel
        Dim dTemp As Double = Val(Me.TextBox2.Text)
        ' Delta / 1200 is 0.1 per notch. Multiplying by 10 and rounding with CLng keeps one
        ' decimal: 2.34 + 0.1 = 2.44, CLng(24.4) = 24, which gives 2.4.
        dTemp += e.Delta / 1200
        dTemp = CLng(dTemp * 10) / 10
        If dTemp < 0.01 Then dTemp = 0.01
        If dTemp > Fac Then dTemp = Fac
        Me.TextBox2.Text = Trim(Str(dTemp))
        ' Within this handler, these text checks leave the final value between 0.1 and Fac.
        If Val(TextBox2.Text) < 0.1 Then TextBox2.Text = "0.1"
        If Val(TextBox2.Text) > Fac Then TextBox2.Text = CStr(Fac)
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If bStartUpFlg = False Then
            ' Values below 0.1 do not calculate, so typing "0.05" shows the text without a
            ' calculation. KeyUp then rewrites it to "0.1", and that write does calculate.
            If Val(TextBox2.Text) >= 0.1 Then CalcAndDisp()
        End If
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
    End Sub

    ''' <summary>
    ''' Same steps and 2 to 16 range as TextBox1.
    ''' </summary>
    Private Sub TextBox3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox3.Text = Str(1 + Val(TextBox3.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox3.Text = Str(10 + Val(TextBox3.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox3.Text = Str(-1 + Val(TextBox3.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox3.Text = Str(-10 + Val(TextBox3.Text))
        End If
        If Val(TextBox3.Text) < 2 Then TextBox3.Text = "2"
        If Val(TextBox3.Text) > 16 Then TextBox3.Text = "16"
    End Sub    '-------------------------------------------------------------------------------------------------------------------------

    Private Sub TextBox3_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox3.MouseWheel
        ' Unlike TextBox1 there is no Fix here, so a Delta that is not a multiple of 120 leaves a
        ' fractional value in the box.
        TextBox3.Text = Str(Val(TextBox3.Text) + e.Delta / 120)
        If Val(TextBox3.Text) < 2 Then TextBox3.Text = "2"
        If Val(TextBox3.Text) > 16 Then TextBox3.Text = "16"
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If bStartUpFlg = False Then
            ' Recalculates on every change after startup, with no range test of its own.
            CalcAndDisp()
        End If
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
    End Sub

    ''' <summary>
    ''' Moving a radio selection raises CheckedChanged on both the button being cleared and the one
    ''' being set. Testing Checked makes only the newly selected button recalculate, so one switch
    ''' calls CalcAndDisp once.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If bStartUpFlg = False Then If RadioButton1.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If bStartUpFlg = False Then If RadioButton2.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If bStartUpFlg = False Then If RadioButton3.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If bStartUpFlg = False Then If RadioButton4.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If bStartUpFlg = False Then If RadioButton5.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If bStartUpFlg = False Then If RadioButton6.Checked Then CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Steps by 1 or 10 and holds the value between 1 and Fac.
    ''' </summary>
    Private Sub TextBox4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox4.Text = Str(1 + Val(TextBox4.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox4.Text = Str(10 + Val(TextBox4.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox4.Text = Str(-1 + Val(TextBox4.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox4.Text = Str(-10 + Val(TextBox4.Text))
        End If
        If Val(TextBox4.Text) < 1 Then TextBox4.Text = "1"
        If Val(TextBox4.Text) > Fac Then TextBox4.Text = CStr(Fac)
    End Sub    '-------------------------------------------------------------------------------------------------------------------------
    Private Sub TextBox4_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox4.MouseWheel
        Dim dTemp As Double = Val(Me.TextBox4.Text)
        ' One whole unit per wheel notch, truncated the same way as TextBox1.
        dTemp += e.Delta / 120
        dTemp = Fix(dTemp)
        Me.TextBox4.Text = Trim(Str(dTemp))
        If Val(TextBox4.Text) < 1 Then TextBox4.Text = "1"
        If Val(TextBox4.Text) > Fac Then TextBox4.Text = CStr(Fac)
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        ' Recalculates on any change after startup.
        If bStartUpFlg = False Then CalcAndDisp()
    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If bStartUpFlg = False Then
            ' The two labels are rewritten before CalcAndDisp runs. This happens only when this
            ' button becomes checked.
            If RadioButton7.Checked Then
                Me.Label5.Text = "減衰定数"
                Me.Label6.Text = "位相2π*"
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged
        If bStartUpFlg = False Then If RadioButton8.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        If bStartUpFlg = False Then If RadioButton9.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton10.CheckedChanged
        If bStartUpFlg = False Then If RadioButton10.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton11.CheckedChanged
        If bStartUpFlg = False Then If RadioButton11.Checked Then CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Up and Down step by 0.01 and the page keys by 10; from 15, PageUp writes 25 and the clamp
    ''' brings it back to 20.
    ''' </summary>
    Private Sub TextBox5_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox5.Text = Str(0.01 + Val(TextBox5.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox5.Text = Str(10 + Val(TextBox5.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox5.Text = Str(-0.01 + Val(TextBox5.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox5.Text = Str(-10 + Val(TextBox5.Text))
        End If
        If Val(TextBox5.Text) < 0.01 Then TextBox5.Text = "0.01"
        If Val(TextBox5.Text) > 20 Then TextBox5.Text = "20"
    End Sub    '-------------------------------------------------------------------------------------------------------------------------

    Private Sub TextBox5_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox5.MouseWheel
        Dim dTemp As Double = Val(Me.TextBox5.Text)
        dTemp += e.Delta / 1200
        ' The value is rounded to one decimal after a 0.1 step. From 0.01, one notch down gives
        ' -0.09, CLng(-0.9) = -1, which is -0.1, and the floor then writes "0.01".
        dTemp = CLng(dTemp * 10) / 10
        Me.TextBox5.Text = Trim(Str(dTemp))
        If Val(TextBox5.Text) < 0.01 Then TextBox5.Text = "0.01"
        If Val(TextBox5.Text) > 20 Then TextBox5.Text = "20"
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If bStartUpFlg = False Then CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Steps by 0.01 or 0.1 and holds the value within -1 to 1.
    ''' </summary>
    Private Sub TextBox6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox6.Text = Str(0.01 + Val(TextBox6.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox6.Text = Str(0.1 + Val(TextBox6.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox6.Text = Str(-0.01 + Val(TextBox6.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox6.Text = Str(-0.1 + Val(TextBox6.Text))
        End If
        If Val(TextBox6.Text) > 1 Then TextBox6.Text = "1"
        If Val(TextBox6.Text) < -1 Then TextBox6.Text = "-1"
    End Sub    '-------------------------------------------------------------------------------------------------------------------------
    Private Sub TextBox6_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox6.MouseWheel
        Dim dTemp As Double = Val(Me.TextBox6.Text)
        ' Delta / 2400 is 0.05 per notch, and the times-20 rounding snaps to the nearest 0.05:
        ' 0.33 + 0.05 = 0.38, CLng(7.6) = 8, which gives 0.4.
        dTemp += e.Delta / 2400
        dTemp = CLng(dTemp * 20) / 20
        Me.TextBox6.Text = Trim(Str(dTemp))
        If Val(TextBox6.Text) > 1 Then TextBox6.Text = "1"
        If Val(TextBox6.Text) < -1 Then TextBox6.Text = "-1"
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached with AddHandler. The layout
    ''' is adjusted before the recalculation.
    ''' </summary>
    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bStartUpFlg = False Then
            FormSizePosAdjust(150)
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Check boxes recalculate on both checking and unchecking, unlike the radio buttons.
        If bStartUpFlg = False Then CalcAndDisp()
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If bStartUpFlg = False Then CalcAndDisp()
    End Sub

    Sub DrawDataCLEAR(ByRef pic As PictureBox, ByVal cl As Color)
        ' The 0-to-10 axes only satisfy the Graph constructor; the call is there to fill the
        ' picture with white.
        Dim gr As Graph = New Graph(pic, 0.0!, 10.0!, 0.0!, 10.0!, 1.0!, 1.0!)
        gr.Clear(Color.White)
    End Sub  ' グラフィック描画領域のクリア -----------------------------------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Works in place on the first N entries. Each value is raised to at least base and replaced by
    ''' log10(value / base), so anything at or below base becomes 0. With base 0.001, a value of 0.1
    ''' becomes 2. One unit is one decade, which is the spacing of the LOG grid in DrawFFT.
    ''' </summary>
    Sub calcLog10(ByRef x() As Double, ByVal N As Integer, ByVal base As Double)

        Dim i As Integer
        For i = 0 To N - 1
            If x(i) < base Then x(i) = base
            x(i) = Math.Log10(x(i) / base)
            If x(i) < 0 Then x(i) = 0
        Next
    End Sub  ' Dbスケールに変換

    Sub DrawFFT(ByRef pic As PictureBox, ByRef xx() As Double, ByVal N As Integer, ByVal M As Integer, ByVal cl As Color, ByVal Type As String, ByVal LOG_LIN As String, ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String)
        'pic        描画領域
        'xx         データ
        'N          データのサイズ
        'M          基本周波数成分
        'cl         線の色
        'TYPE       バーかラインか
        'max,min    Ｙ軸の最大値と最小値
        'GraphLabel グラフのタイトル

        Dim i As Integer
        Dim gr As Graph
        ' The first N values are copied into a local array, so drawing never changes the caller's
        ' data.
        Dim x(N) As Double
        For i = 0 To N - 1
            x(i) = xx(i)
        Next
        ' Lowering min to 0 keeps the zero baseline, where the ticks and bars start, inside the
        ' plotted range.
        If min > 0 Then min = 0
        gr = New Graph(pic, 0, N - 1, min, max, 20, 20)
        If LOG_LIN = "LOG" Then
            ' LOG mode draws one grid line at each whole unit from 1 up to the truncated max.
            For i = 1 To Fix(max)
                gr.Line(0, i, N, i, Color.LightGray, 1)
            Next
        Else
            Dim j As Double
            ' This draws four grid lines at quarter steps of the span. A flat spectrum (max = min)
            ' has none, since a zero step would make this loop never end.
            If max > min Then
                For j = (max - min) / 4 To max - min Step (max - min) / 4
                    gr.Line(0, j, N, j, Color.LightGray, 1)
                Next
            End If
        End If
        ' M must be at least 1, because i Mod 0 throws. Multiples of M get a tick of span/40 below
        ' zero and quarter steps get a half-length tick: with M = 8, long ticks fall at 8, 16, ...
        ' and short ones at 2, 4, 6.
        For i = 1 To N - 1
            If i Mod M = 0 Then
                gr.Line(i, -(max - min) / 40, i, 0, Color.Red, 1)
            ElseIf i Mod (M / 4) = 0 Then
                gr.Line(i, -(max - min) / 80, i, 0, Color.Red, 1)
            End If
        Next
        gr.Axis(0, N - 1, min, max, Color.Black, 1, "T")

        If Type = "LINE" Then
            If 線黒色ToolStripMenuItem.Checked Then
                cl = Color.Black
            End If
            ' The single point makes a one-sample spectrum visible, since the loop below draws no
            ' segment when N is 1.
            gr.PutAPoint(0, x(0), cl, 1)
            For i = 0 To N - 2
                gr.Line(i, x(i), i + 1, x(i + 1), cl, 1)
            Next
        Else
            ' Bar mode draws a vertical line from zero to each sample.
            For i = 0 To N - 1
                gr.Line(i, 0, i, x(i), cl, 1)
            Next
        End If
        ' Allows about one label per 40 pixels and widens the label step to a multiple of M until
        ' the labels fit. With width 800 the allowance is 20; with N = 1024 and M = 32 there are
        ' 32 harmonics, 20 is not above 32 but is above 16, so incr = 64 and every second harmonic
        ' is labelled.
        Dim incr As Integer = Fix(pic.Width / 40)
        If incr > N / M Then
            incr = M
        ElseIf incr > N / M / 2 Then
            incr = 2 * M
        ElseIf incr > N / M / 3 Then
            incr = 3 * M
        ElseIf incr > N / M / 4 Then
            incr = 4 * M
        Else
            incr = 5 * M
        End If
        gr.Drawtext("fo", M, 0, Color.Green, 12, "TC", 0, 3)
        ' The "0" label is drawn only when one harmonic spacing is wider than 14 pixels: 800 /
        ' 1024 * 32 = 25, so it is drawn in the example above.
        If pic.Width / N * M > 14 Then
            gr.Drawtext("0", -3, 0, Color.Green, 12, "TC", 0, 3)
        End If
        For i = 0 To N Step incr
            ' The first harmonic already carries the "fo" label, so numbered labels start above M.
            If (i Mod M = 0) And i > M Then
                gr.Drawtext(Trim(Str(i / M)) + "fo", i, 0, Color.Red, 12, "TC", 0, 4)
            End If
        Next
        gr.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 20)
    End Sub

    ''' <summary>
    ''' Changes the first N entries of x in place. sType selects "WHITE" or "PINK" noise, or "LIMIT"
    ''' clipping; any other string leaves x unchanged.
    ''' </summary>
    Sub AddNoise(ByVal sType As String, ByVal NoisedB As Double, ByRef x() As Double, ByVal N As Integer)
        ' ノイズの付加
        Dim i, k As Integer
        Dim b(16), c(16) As Double
        Dim white, pink, prevpink As Double
        Dim whiteNoise(N) As Double
        Dim NoiseLevel As Double
        If sType = "LIMIT" Then
            NoiseLevel = NoisedB
        Else
            ' Converts dB to linear amplitude, so -20 becomes 0.1. LIMIT takes NoisedB as a plain
            ' level.
            NoiseLevel = 10 ^ (NoisedB / 20)
        End If
        Dim M, ma As Double
        If sType = "WHITE" Then
            Randomize()
            For i = 0 To N - 1
                ' This gives uniform noise within ±NoiseLevel. Randomize reseeds from the timer,
                ' so each recalculation draws fresh noise.
                x(i) = x(i) + NoiseLevel * 2 * (Rnd() - 0.5)
            Next
        ElseIf sType = "PINK" Then
            For k = 0 To 15
                c(k) = 0
            Next k
            ' The coefficients fall by a factor of 4 per stage, from b(15) = 0.5 down to 0.5 *
            ' 0.25^15 at b(0), so the stages in c smooth over timescales spread across many
            ' octaves.
            b(15) = 0.5
            For k = 15 To 1 Step -1
                b(k - 1) = b(k) * 0.25
            Next k
            prevpink = 0

            Randomize()
            For i = 0 To N - 1
                white = 2 * Rnd() - 1 '#//between -1 and 1
                For k = 0 To 15
                    ' Each c(k) is a one-pole low-pass of its input. The running sample is then
                    ' averaged with that stage's output before it goes to the next stage.
                    c(k) = white * b(k) + c(k) * (1 - b(k))
                    white = (white + c(k)) * 0.5
                Next k
                ' Mixing in a quarter of the previous output adds a last bit of smoothing.
                pink = 0.75 * white + 0.25 * prevpink
                prevpink = pink
                ' whiteNoise starts at zero, so this adds the pink sample into an empty slot.
                ' Despite the name, the array holds the pink sequence.
                whiteNoise(i) = whiteNoise(i) + pink
            Next
            calcMaxMin(whiteNoise, N, M, ma)
            ' M becomes the larger magnitude of the two extremes calcMaxMin reports, which is the
            ' peak distance from zero used for scaling.
            M = Math.Max(Math.Abs(M), Math.Abs(ma))
            For i = 0 To N - 1
                ' Dividing by M and multiplying by 2 * NoiseLevel sets the pink peak to exactly 2
                ' * NoiseLevel. For example, -20 dB gives peaks of ±0.2, twice the ±0.1 bound of
                ' the white branch.
                x(i) = x(i) + whiteNoise(i) * 2 * NoiseLevel / M
            Next

        ElseIf sType = "LIMIT" Then
            ' A positive level cuts every sample above it, so 0.5 caps peaks at 0.5. A zero or
            ' negative level instead raises samples below it, so -0.5 lifts everything under -0.5
            ' up to -0.5.
            If NoiseLevel > 0 Then
                For i = 0 To N - 1
                    If x(i) > NoiseLevel Then x(i) = NoiseLevel
                Next
            Else
                For i = 0 To N - 1
                    If x(i) < NoiseLevel Then x(i) = NoiseLevel
                Next
            End If
        End If
    End Sub

End Class
