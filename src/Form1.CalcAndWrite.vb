' Builds test waveforms, shows them with their spectra, filters them and writes the results into
' four picture boxes, all driven by the form's text boxes, check boxes, radio buttons and menu
' items. Almost every handler ends by calling CalcAndDisp, and CalcAndWrite does the work.
' bStartUpFlg is shared by all handlers: while it is True they do nothing, so a handler can set
' another control without starting an extra recalculation. CalcAndWrite runs in this order:
' generate the waveform, preprocess it and add noise, apply the window, forward FFT, filter in the
' frequency domain, inverse FFT, then an optional RC/CR time-domain filter and an overlay for
' comparison. Some results are also copied into arrays held by the form (XX, XFIR, Xxx, FFT,
' FFT2), and the save and open menu items use ResultDataSave and ResultDataOpen with a data-type
' key.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextBox9_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox9.KeyUp
        ' Up and Down change the value by 0.01 and PageUp and PageDown by 1. Str gives a leading
        ' space for positive numbers, which Val ignores on the next step.
        If e.KeyCode = Keys.Up Then
            TextBox9.Text = Str(0.01 + Val(TextBox9.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox9.Text = Str(1 + Val(TextBox9.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox9.Text = Str(-0.01 + Val(TextBox9.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox9.Text = Str(-1 + Val(TextBox9.Text))
        End If
        ' The value is clamped to the range 0.01 to 100. For example, "0.01" with Down gives 0,
        ' which becomes "0.01". Changing Text here raises TextChanged, which recalculates.
        If Val(TextBox9.Text) < 0.01 Then TextBox9.Text = "0.01"
        If Val(TextBox9.Text) > 100 Then TextBox9.Text = "100"

    End Sub

    Private Sub TextBox9_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox9.MouseWheel
        Dim dVal As Double

        dVal = Val(TextBox9.Text)
        ' A standard wheel notch has a Delta of 120, so each notch adds 120/2400 = 0.05. Format
        ' keeps two decimals, so 1.00 becomes "1.05".
        dVal = dVal + e.Delta / 2400
        TextBox9.Text = Trim(Format(dVal, "0.00"))
        If Val(TextBox9.Text) < 0.01 Then TextBox9.Text = "0.01"
        If Val(TextBox9.Text) > 100 Then TextBox9.Text = "100"

    End Sub

    Private Sub TextBox9_TextChanged_1(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        ' The recalculation is skipped while another handler is setting controls, and during
        ' startup.
        If bStartUpFlg Then Exit Sub
        Call CalcAndDisp()

    End Sub

    Private Sub TextBox10_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox10.KeyUp
        ' Up and Down change the level by 1 and PageUp and PageDown by 10. The value is clamped
        ' below to the range -40 to 20, which is the noise level that CalcAndWrite passes to
        ' AddNoise.
        If e.KeyCode = Keys.Up Then
            TextBox10.Text = Str(1 + Val(TextBox10.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox10.Text = Str(10 + Val(TextBox10.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox10.Text = Str(-1 + Val(TextBox10.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox10.Text = Str(-10 + Val(TextBox10.Text))
        End If

        If Val(TextBox10.Text) > 20 Then TextBox10.Text = "20"
        If Val(TextBox10.Text) < -40 Then TextBox10.Text = "-40"

    End Sub

    Private Sub TextBox10_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox10.MouseWheel
        Dim dVal As Double

        dVal = Val(TextBox10.Text)
        ' One notch adds 0.05. CLng(dVal*20)/20 snaps the result to the nearest multiple of 0.05,
        ' so -10 plus one notch gives -9.95. CLng rounds halves to even.
        dVal = dVal + e.Delta / 2400
        dVal = CLng(dVal * 20) / 20
        TextBox10.Text = Trim(Str(dVal))
        If Val(TextBox10.Text) > 20 Then TextBox10.Text = "20"
        If Val(TextBox10.Text) < -40 Then TextBox10.Text = "-40"

    End Sub

    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        If bStartUpFlg Then Exit Sub
        Call CalcAndDisp()

    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If bStartUpFlg Then Exit Sub

        ' White noise (CheckBox5) and pink noise (CheckBox8) are kept mutually exclusive.
        ' bStartUpFlg is raised first so that unchecking CheckBox8 makes its handler exit at once,
        ' and only this handler recalculates.
        If CheckBox5.Checked And CheckBox8.Checked Then
            bStartUpFlg = True
            CheckBox8.Checked = False
        End If
        bStartUpFlg = False
        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton15_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton15.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' CheckedChanged fires both for the button being cleared and for the one being selected.
        ' Acting only on the selected one gives one recalculation per change of selection.
        If RadioButton15.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub
    Private Sub RadioButton17_CheckedChanged(sender As Object, e As EventArgs)
        If bStartUpFlg Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton16_CheckedChanged(sender As Object, e As EventArgs)
        If bStartUpFlg Then Exit Sub

        Call CalcAndDisp()

    End Sub
    Private Sub RadioButton18_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton18.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton18.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton19_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton19.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton19.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton20_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton20.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton20.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton21_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton21.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton21.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If bStartUpFlg Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If bStartUpFlg Then Exit Sub
        bStartUpFlg = True
        ' Each click moves WindowGraphArrangeType through 0, 1, 2, 3, 4 and back to 0. The box
        ' stays checked for 1 to 4 and is cleared only on the wrap to 0, so a click that clears it
        ' in states 1 to 3 is reversed here. The flag stops the reassignment from running this
        ' handler again.
        WindowGraphArrangeType += 1
        If WindowGraphArrangeType = 5 Then
            WindowGraphArrangeType = 0
            CheckBox7.Checked = False
        ElseIf WindowGraphArrangeType = 4 Then
            CheckBox7.Checked = True
        ElseIf WindowGraphArrangeType = 3 Then
            CheckBox7.Checked = True
        ElseIf WindowGraphArrangeType = 2 Then
            CheckBox7.Checked = True
        ElseIf WindowGraphArrangeType = 1 Then
            CheckBox7.Checked = True
        End If
        ' The window layout is rearranged for the new arrangement type before the graphs are drawn
        ' again.
        Call FormSizePosAdjust(150)

        bStartUpFlg = False
        Call CalcAndDisp()

    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        If bStartUpFlg Then Exit Sub

        ' This is the mirror of CheckBox5: selecting pink noise clears white noise without a
        ' second recalculation.
        If CheckBox5.Checked And CheckBox8.Checked Then
            bStartUpFlg = True
            CheckBox5.Checked = False
        End If
        bStartUpFlg = False
        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton16_CheckedChanged_1(sender As Object, e As EventArgs) Handles RadioButton16.CheckedChanged

        If bStartUpFlg Then Exit Sub
        If RadioButton16.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton17_CheckedChanged_1(sender As Object, e As EventArgs) Handles RadioButton17.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton17.Checked = False Then Exit Sub

        Call CalcAndDisp()

    End Sub

    Private Sub RadioButton22_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton22.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton22.Checked = False Then Exit Sub

        ' The external waveform is loaded first. flagAfterLoad is True only during this one
        ' CalcAndDisp, which is the only time CalcAndWrite copies the loaded buffer into the
        ' signal for the "EXT" mode.
        Call ResultDataOpen("ORG")
        flagAfterLoad = True
        Call CalcAndDisp()
        flagAfterLoad = False

    End Sub

    Private Sub 終了XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了XToolStripMenuItem.Click
        End
    End Sub

    ' FFTデータを保存
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The string key tells ResultDataSave which result buffer to write: "FFT", "ORG", "FilFFT"
        ' or "RFFT".
        Call ResultDataSave("FFT")
    End Sub

    ' 波形データを保存
    Private Sub 名前を付けて保存AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 名前を付けて保存AToolStripMenuItem.Click
        Call ResultDataSave("ORG")
    End Sub

    ' フィルタ後のFFTデータを保存
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Call ResultDataSave("FilFFT")
    End Sub

    ' 波形データを開く
    Private Sub 開くOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 開くOToolStripMenuItem.Click
        Call ResultDataOpen("ORG")
    End Sub


    Private Sub ToolStripMenuItem3_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Call ResultDataSave("RFFT")
    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        If bStartUpFlg Then Exit Sub
        Call CalcAndDisp()
    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' When CheckBox10 is checked, TextBox7 is disabled so it can't be edited.
        If CheckBox10.Checked Then
            TextBox7.Enabled = False
        Else
            TextBox7.Enabled = True
        End If
        Call CalcAndDisp()
    End Sub

    ' ソフトウエアの内容を表示
    Private Sub 内容CToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 内容CToolStripMenuItem.Click
        ' Explorer opens the help document in the application's own directory. The call doesn't
        ' wait for it.
        Shell("explorer.exe " & My.Application.Info.DirectoryPath & "\波形とＦＦＴ.mht", vbNormalFocus)
    End Sub

    ' バージョン情報の表示
    Private Sub バージョン情報AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles バージョン情報AToolStripMenuItem.Click
        Dim str As String

        ' vbCr separates the lines of the message box.
        str = "Copy Right: Northwind Signal Works" _
            & vbCr & "                     Sample City " _
            & vbCr & "      TEL:+00-000-000-0000  FAX:+00-000-000-0001" _
            & vbCr & "      Web: http://www.northwind-signal.example/" _
            & vbCr & vbCr & "  2009/05/12  Version 1.00.0"

        MsgBox(str, , "Version/Revision Information")
    End Sub

    ' 小数点まで入力で移動量の制限
    Private Sub TextBox7_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyUp

        ' The step is ±1 for Up and Down and ±10 for PageUp and PageDown. No clamp is needed here,
        ' because the resulting TextChanged event clamps the value to the range 0 to 100.
        If e.KeyCode = Keys.Up Then
            TextBox7.Text = Str(1 + Val(TextBox7.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox7.Text = Str(10 + Val(TextBox7.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox7.Text = Str(-1 + Val(TextBox7.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox7.Text = Str(-10 + Val(TextBox7.Text))
        End If

    End Sub

    ' 小数点まで入力で移動量の制限
    Private Sub TextBox7_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox7.MouseWheel
        Dim dVal As Double

        dVal = Val(TextBox7.Text)
        ' One notch of 120 adds 0.1. CLng(dVal*10)/10 snaps the value to tenths, then it is
        ' clamped to the range 0 to 100 and shown with one decimal.
        dVal = dVal + e.Delta / 1200
        dVal = CLng(dVal * 10) / 10
        If dVal > 100 Then dVal = 100
        If dVal < 0 Then dVal = 0
        TextBox7.Text = Trim(Format(dVal, "0.0"))

    End Sub

    Private Sub TextBox7_TextChanged_1(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If bStartUpFlg Then Exit Sub
        ' Writing the clamped text here raises TextChanged again. On that pass the value is in
        ' range.
        If Val(TextBox7.Text) < 0 Then
            TextBox7.Text = "0"
        End If
        If Val(TextBox7.Text) > 100 Then
            TextBox7.Text = "100"
        End If

        Call CalcAndDisp()
    End Sub

    ''' <summary>
    ''' The four picture boxes show these plots: pic1 the processed input wave, pic2 its spectrum,
    ''' pic3 the inverse FFT of the filtered spectrum with optional overlays, and pic4 the filtered
    ''' spectrum. The correlation and delay modes hand pic2 to pic4 to other routines.
    ''' </summary>
    Public Sub CalcAndWrite(ByRef pic1 As PictureBox, _
                                 ByRef pic2 As PictureBox, _
                                 ByRef pic3 As PictureBox, _
                                 ByRef pic4 As PictureBox)

        ' These initial values are overwritten from the text boxes before they are used.
        Dim iMaxData As Integer = 1024
        Dim iOverSample As Integer = 256
        Dim FftDataGen As Double = 4
        Dim NoDrtFrq As Double = 2
        Dim FftCutFrq As Double = 2
        Dim sFunc As String = ""
        Dim i As Integer = 0
        Dim dTemp, dTemp2, dTemp3, dTemp4 As Double
        Dim dLogRef As Double
        Dim OrgFrq As Double

        Dim DataOrig(),
            DataOrigWin(),
            DataReal(),
            DataConv(),
            DataConvFIR(),
            DataConvR(),
            DataFFT(),
            DataFFTFil() As Double

        Dim OrgMaxV, OrgMinV As Double

        Dim tempMaxA, tempMinA, tempMaxM, tempMinM, tempMaxAll As Double
        Dim sScale As String
        Dim cLine As Color

        If bStartUpFlg = True Then Exit Sub

        ' 最初にグラフを消去
        If CheckBox1.Checked = False Then
            Call DrawDataCLEAR(PictureBox1, Color.White)
        End If
        If CheckBox1.Checked = False Then
            Call DrawDataCLEAR(pic2, Color.White)
        End If
        If CheckBox1.Checked = False Then
            Call DrawDataCLEAR(pic3, Color.White)
        End If
        If CheckBox1.Checked = False Then
            Call DrawDataCLEAR(pic4, Color.White)
        End If



        ' Both sizes are powers of two: FftDataGen is the total number of cycles and iOverSample
        ' the number of points per cycle. TextBox1 = 4 and TextBox3 = 8 give 16 × 256 = 4096
        ' points, which must not exceed maxdata.
        FftDataGen = 2 ^ Val(TextBox1.Text)
        iOverSample = 2 ^ Val(TextBox3.Text)
        If FftDataGen * iOverSample > maxdata Then
            Call MsgBox("FFTの計算範囲が広すぎです。" & vbCr & _
                        "FFT計算範囲と1周期のデータ数" & vbCr & _
                        "の合計を15以下にしてください。", , _
                        "注意")
            Exit Sub
        End If


        NoDrtFrq = Val(TextBox2.Text)     ' 1周期の基本波数
        ' FftCutFrq is the number of spectrum bins plotted, given as a multiple of the cycle
        ' count. Freq1 is likewise scaled by the number of points per cycle.
        FftCutFrq = FftDataGen * Val(TextBox4.Text)     ' FFT波形のカット

        Dim Amp1, Freq1 As Double
        Amp1 = Val(TextBox5.Text)
        Freq1 = iOverSample * Val(TextBox6.Text)

        ' The generated function must fit inside the buffer, so its number of cycles can't exceed
        ' the total number of cycles.
        If NoDrtFrq > FftDataGen Then
            Call MsgBox("関数周期数は全体周期数より小さい事", , _
                        "注意")
            Exit Sub
        End If


        iMaxData = iOverSample * CInt(FftDataGen)


        ' OrgFrq is the number of cycles shown in the partial views. With 16 total cycles and 2
        ' function cycles the ratio is 8, which is above 4, so 4 cycles are shown. A ratio of 3.5
        ' gives 1.5 times the function cycles, and a ratio of 3 or less shows just the function
        ' cycles.
        If FftDataGen / NoDrtFrq > 4 Then       ' 近傍の周期を表示
            OrgFrq = 2 * NoDrtFrq
        ElseIf FftDataGen / NoDrtFrq > 3 Then   ' 近傍の周期を表示
            OrgFrq = NoDrtFrq * 1.5
        Else
            OrgFrq = NoDrtFrq
        End If

        '''''''''''''''変更点'''''''''''''''''

        ReDim DataOrig(iMaxData),
            DataReal(iMaxData),
            DataOrigWin(iMaxData),
            DataFFT(iMaxData / 2)

        For i = 0 To iMaxData - 1
            DataOrig(i) = 0
            DataOrigWin(i) = 0
        Next

        ' チェックが付いていたら選択されているものとする
        If RadioButton1.Checked Then ' 正弦波
            If CheckBox28.Checked Then
                sFunc = "P2EXPSIN"      ' 2のべき乗での正弦波
            Else
                sFunc = "SIN"           ' 正弦波
            End If
        ElseIf RadioButton2.Checked Then
            sFunc = "STEP"              ' ステップ関数
        ElseIf RadioButton3.Checked Then
            sFunc = "SQUARE"            ' 方形波
        ElseIf RadioButton4.Checked Then
            If CheckBox28.Checked Then
                sFunc = "P2EXPBURST"      ' 2のべき乗でのバースト
            Else
                sFunc = "BURST"         ' バースト
            End If
        ElseIf RadioButton5.Checked Then
            sFunc = "EXP"               ' エクスポネンシャル
        ElseIf RadioButton6.Checked Then
            sFunc = "EXPSIN"            ' エクスポネンシャル付き正弦波
        ElseIf RadioButton7.Checked Then
            sFunc = "GAUSIANSIN"        ' ガウシアンパルス
        ElseIf RadioButton8.Checked Then
            If CheckBox28.Checked Then
                sFunc = "P2EXPBURSTPM"          ' ピッチ変調付きバースト
            Else
                sFunc = "BURSTPM"           ' ピッチ変調付きバースト
            End If
        ElseIf RadioButton12.Checked Then
            If CheckBox28.Checked Then
                sFunc = "P2EXPCOS"  ' 2のべき乗でのコサイン
            Else
                sFunc = "COS"           ' Cos()
            End If
        ElseIf RadioButton13.Checked Then
            sFunc = "WHITE"             ' ホワイトノイズ
        ElseIf RadioButton14.Checked Then
            sFunc = "PINK"              ' ピンクノイズ
        ElseIf RadioButton26.Checked Then
            sFunc = "SINS"              ' 正弦波の和
        ElseIf RadioButton30.Checked Then
            sFunc = "SINCHIRP"          ' 正弦波チャープ
        ElseIf RadioButton31.Checked Then
            sFunc = "SQRCHIRP"          ' 矩形波チャープ
        ElseIf RadioButton37.Checked Then
            sFunc = "TRIANGLE"          ' 三角波
        ElseIf RadioButton42.Checked Then
            sFunc = "HCOS"              ' ハーフコサイン関数
        ElseIf RadioButton22.Checked Then
            sFunc = "EXT"               ' 外部データ
        End If

        ' フォームのタイトルバーに書式を表示する
        Me.Text = sFunc & Str(iMaxData) & "points " & _
                Str(iOverSample) & "points/Cycle" & _
                "  (C)Northwind Signal Works"

        ' 各々の関数で、データを発生させる
        ' EXT指定がある場合には、外部バッファデータをコピー
        ' それ以外は各々で計算
        If sFunc = "EXT" Then
            ' The external buffer is copied in only during the load started by RadioButton22.
            If flagAfterLoad Then
                For i = 0 To iMaxData - 1
                    DataOrig(i) = XX(i)
                Next
            End If
        Else
            ' The start offset centers the function cycles in the buffer. With 256 points per
            ' cycle, 16 cycles in total and 2 function cycles, it is 256 × (16 − 2) / 2 = 1792, so
            ' the wave fills points 1792 to 2303 of 4096.
            Call FuncGenerate(sFunc, _
                               iOverSample * (FftDataGen - NoDrtFrq) / 2, _
                               NoDrtFrq, Amp1, Freq1, 0, 0, DataOrig, iOverSample)
        End If
        '''''''''''''（ここまで）'''''''''''''''''

        For i = 0 To iMaxData - 1
            ' DataReal keeps the unprocessed wave for the correlation and delay modes, which
            ' receive it alongside the processed DataOrig.
            DataReal(i) = DataOrig(i)
        Next

        ' The optional input RC filter runs only when TextBox21 × points per cycle is above 1. Its
        ' output goes into XX and is copied back into DataOrig.
        If CheckBox14.Checked And Val(TextBox21.Text) * iOverSample > 1 Then
            Call CalcRCfilter(Val(TextBox21.Text), iOverSample, iMaxData, DataOrig, XX)
            For i = 0 To iMaxData - 1
                DataOrig(i) = XX(i)
            Next
        End If

        ' 微分off/回数/
        If CheckBox17.Checked Then ' 微分off/回数/
            ' This differentiation and integration run before the noise is added. The pair
            ' controlled by CheckBox18 and CheckBox20 runs after the noise, so the noise is shaped
            ' only by that later pair.
            Call CalcDifferential(DataOrig, iMaxData, iOverSample * Val(TextBox17.Text))
        End If

        If CheckBox19.Checked Then ' 積分off/回数/
            Call CalcIntegral(DataOrig, iMaxData, iOverSample * Val(TextBox19.Text))
        End If

        If CheckBox5.Checked = True Then
            ' The UI lets only one of white or pink noise be selected, and both use the TextBox10
            ' level. The LIMIT call uses its own level from TextBox14.
            Call AddNoise("WHITE", Val(TextBox10.Text), DataOrig, iMaxData)
        End If

        If CheckBox8.Checked = True Then
            Call AddNoise("PINK", Val(TextBox10.Text), DataOrig, iMaxData)
        End If

        If CheckBox16.Checked = True Then
            Call AddNoise("LIMIT", Val(TextBox14.Text), DataOrig, iMaxData)
        End If

        ' 微分
        If CheckBox18.Checked Then ' 微分off/回数/
            Call CalcDifferential(DataOrig, iMaxData, iOverSample * Val(TextBox18.Text))
        End If

        ' 積分
        If CheckBox20.Checked Then ' 積分off/回数/
            Call CalcIntegral(DataOrig, iMaxData, iOverSample * Val(TextBox20.Text))
        End If


        For i = 0 To iMaxData - 1
            ' Every sample is scaled by Fac before the peak values are taken, so all later plot
            ' scales include this factor.
            DataOrig(i) = DataOrig(i) * Fac
        Next

        For i = 0 To iMaxData - 1
            XX(i) = DataOrig(i)
        Next

        ' LibraryがFortranなので、XmaxとXminはメインプログラム
        ' 側で計算しないといけない。
        Call calcMaxMin(DataOrig, iMaxData, tempMaxM, tempMinM)

        ' 最後のグラフの表示のため保存しておく
        OrgMaxV = tempMaxM
        ' These peaks are restored as the pic3 scale when CheckBox6 is unchecked, so the
        ' reconstructed wave is drawn on the same scale as the input.
        OrgMinV = tempMinM

        tempMaxAll = Math.Max(Math.Abs(tempMaxM), Math.Abs(tempMinM))

        ' ウィンドウ関数（Add-Convolution)を掛ける
        If RadioButton9.Checked Then
            ' The window routines fill DataOrigWin, which becomes the second array passed to
            ' calcFFT. If neither window is selected, it stays all zeros.
            Call windHanning(DataOrig, DataOrigWin, iMaxData)
        ElseIf RadioButton10.Checked Then
            Call windHamming(DataOrig, DataOrigWin, iMaxData)
        End If
        If CheckBox13.Checked Then
            sFunc = "Orig Wave"
        Else
            sFunc = ""
        End If
        ' CheckBox3 shows the whole buffer. Otherwise the plot starts at iOverSample × (FftDataGen
        ' − OrgFrq) / 2 and runs for iOverSample × OrgFrq points. With 256 points per cycle, 16
        ' cycles and OrgFrq = 4, that is points 1536 to 2559, around the wave at 1792 to 2303.
        If CheckBox3.Checked Then
            Call DrawData(pic1, DataOrig, 0, iMaxData, iOverSample, System.Drawing.Color.Blue, tempMaxM, tempMinM, sFunc)
        Else
            If CheckBox13.Checked Then
                sFunc = "Orig Wave(Part)"
            Else
                sFunc = ""
            End If
            Call DrawData(pic1, DataOrig, _
                                  iOverSample * (FftDataGen - OrgFrq) / 2, _
                                  iOverSample * OrgFrq, _
                              iOverSample, _
                                Color.Blue, tempMaxM, tempMinM, sFunc)
        End If


        '''''''''''''''変更点'''''''''''''''''

        Dim k1(iMaxData) As Double

        ' k1 is a snapshot of the wave before calcFFT overwrites DataOrig in place. It is later
        ' rescaled and drawn in silver as the comparison trace on pic3.
        System.Array.Copy(DataOrig, k1, iMaxData)

        For i = 0 To iMaxData - 1
            ' XFIR keeps the time-domain input for the RC/CR filters that run after the inverse
            ' FFT.
            XFIR(i) = DataOrig(i)
        Next

        ' The correlation and delay modes draw pic2 to pic4 themselves, so the FFT and filter
        ' steps below are skipped.
        If RadioButton33.Checked Then     ' 相関-表示に選択されている場合
            Call Correlations(pic2, pic3, pic4, DataReal, DataOrig, _
                              iMaxData, iOverSample, _
                              FftDataGen, _
                              FftCutFrq, _
                              OrgFrq, _
                              iOverSample * (FftDataGen - NoDrtFrq) / 2)

            Exit Sub
        ElseIf RadioButton32.Checked Then
            Call DelayAtt(pic2, pic3, pic4, DataReal, DataOrig, _
                              iMaxData, iOverSample, _
                              FftDataGen, _
                              FftCutFrq, _
                              OrgFrq, _
                              iOverSample * (FftDataGen - NoDrtFrq) / 2)

            Exit Sub
        End If

        ' FFTを計算する(FFT実行時入力は実数部)
        Call calcFFT(DataOrig, DataOrigWin, iMaxData, -1)

        ' FFTの絶対値を計算
        Call calcAbs(DataOrig, DataOrigWin, DataFFT, iMaxData / 2)

        ' FFTデータの表示
        If CheckBox4.Checked Then ' is LOG10 data display
            ' The log reference is the time-domain peak divided by 10^TextBox16. A peak of 1 with
            ' TextBox16 = 3 gives 0.001. The filtered spectrum reuses this dLogRef, so the two
            ' spectra stay comparable.
            dLogRef = Math.Max(Math.Abs(tempMaxM), Math.Abs(tempMinM))
            Call calcLog10(DataFFT, iMaxData / 2, dLogRef / (10 ^ Val(TextBox16.Text)))
            sScale = "LOG"
        Else
            sScale = "LIN"
        End If

        Call calcMaxMin(DataFFT, iMaxData / 2, tempMaxA, tempMinA)

        If CheckBox13.Checked Then
            sFunc = "FFT"
        Else
            sFunc = ""
        End If
        ' The bars are always drawn. CheckBox2 adds a line trace over them, with the same scale.
        Call DrawFFT(pic2, DataFFT, FftCutFrq, FftDataGen, _
                         Color.Blue, "BAR", sScale, tempMaxA, tempMinA, sFunc)

        ' チェックボックスが選択されている場合
        If CheckBox2.Checked Then
            If CheckBox13.Checked Then
                sFunc = "FFT"
            Else
                sFunc = ""
            End If
            Call DrawFFT(pic2, DataFFT, FftCutFrq, FftDataGen, _
                        Color.Blue, "LINE", sScale, tempMaxA, tempMinA, sFunc)
        End If

        ' Only the plotted bins, 0 to FftCutFrq − 1, are copied to FFT.
        For i = 0 To FftCutFrq - 1
            FFT(i) = DataFFT(i)
        Next

        ' This selects the filter shape for CalcFilter. If no shape button is checked, sFunc keeps
        ' the label set above.
        If RadioButton15.Checked Then
            sFunc = "RECTANG"
        ElseIf RadioButton16.Checked Then
            sFunc = "NON"
        ElseIf RadioButton18.Checked Then
            sFunc = "-3dB"
        ElseIf RadioButton19.Checked Then
            sFunc = "-6dB"
        ElseIf RadioButton20.Checked Then
            sFunc = "-12dB"
        ElseIf RadioButton17.Checked Then
            sFunc = "GAUSS"
        ElseIf RadioButton21.Checked Then
            sFunc = "-24dB"
        End If
        ' 正常なデータかチェック
        dTemp = Val(TextBox8.Text)
        dTemp2 = Val(TextBox9.Text)
        If dTemp > dTemp2 Then
            TextBox8.ForeColor = Color.Red
            TextBox9.ForeColor = Color.Red
            GoTo skip
        Else
            TextBox8.ForeColor = System.Windows.Forms.Control.DefaultForeColor
            TextBox9.ForeColor = System.Windows.Forms.Control.DefaultForeColor
        End If

        ' フィルタ演算
        ReDim DataConv(iMaxData), DataConvFIR(iMaxData), DataFFTFil(iMaxData / 2)

        ' CalcFilter takes the spectrum left in DataOrig and DataOrigWin, the two band limits, the
        ' cycle count and the TextBox7 parameter. It writes a spectrum into DataConv and
        ' DataConvFIR, which are then turned into magnitudes and inverse-transformed.
        Call CalcFilter(sFunc, DataOrig, DataOrigWin, DataConv, DataConvFIR, _
                        dTemp, dTemp2, _
                        iMaxData, FftDataGen, Val(TextBox7.Text))

        ' データ生成
        ' 実施データ波形からフーリエ変換を行う
        ' 複素数のFFTは実部をData()に、虚部をDataWin()に設定
        Call calcAbs(DataConv, DataConvFIR, DataFFTFil, iMaxData / 2)

        ' FFTデータの表示
        If CheckBox4.Checked Then ' is LOG10 data display
            Call calcLog10(DataFFTFil, iMaxData / 2, dLogRef / (10 ^ Val(TextBox16.Text)))
        End If

        ' With CheckBox6 unchecked, the filtered spectrum reuses the min and max of the original
        ' spectrum, so differences in height between pic2 and pic4 show the filter's effect.
        If CheckBox6.Checked Then
            Call calcMaxMin(DataFFTFil, iMaxData / 2, tempMaxA, tempMinA)
        End If
        If CheckBox13.Checked Then
            sFunc = "FFT filtered"
        Else
            sFunc = ""
        End If

        Call DrawFFT(pic4, DataFFTFil, FftCutFrq, _
                        FftDataGen, Color.Blue, _
                        "BAR", sScale, tempMaxA, tempMinA, sFunc)

        ' チェックボックスが選択されている場合
        If CheckBox2.Checked Then
            If CheckBox13.Checked Then
                sFunc = "FFT filtered"
            Else
                sFunc = ""
            End If
            Call DrawFFT(pic4, DataFFTFil, FftCutFrq, _
                        FftDataGen, Color.Blue, _
                        "LINE", sScale, tempMaxA, tempMinA, sFunc)
        End If

        For i = 0 To FftCutFrq - 1
            FFT2(i) = DataFFTFil(i)
        Next

        ' 逆フーリエ変換(第4引数は1でFFTの逆)
        Call calcFFT(DataConv, DataConvFIR, iMaxData, 1)
        If CheckBox6.Checked Then
            Call calcMaxMin(DataConv, iMaxData, tempMaxM, tempMinM)
        Else
            tempMaxM = OrgMaxV
            tempMinM = OrgMinV
        End If
        If CheckBox3.Checked Then
            If CheckBox13.Checked Then
                sFunc = "Rev.FFT"
            Else
                sFunc = ""
            End If
            Call DrawData(pic3, DataConv, 0, iMaxData, iOverSample, Color.Blue, tempMaxM, tempMinM, sFunc)
        Else
            If CheckBox13.Checked Then
                sFunc = "Rev.FFT(Part)"
            Else
                sFunc = ""
            End If
            Call DrawData(pic3, DataConv, _
                                  iOverSample * (FftDataGen - OrgFrq) / 2, _
                                  iOverSample * OrgFrq, _
                              iOverSample, Color.Blue, tempMaxM, tempMinM, sFunc)
        End If

        For i = 0 To iMaxData - 1
            Xxx(i) = DataConv(i)
        Next
        ReDim DataConvR(iMaxData)

        ' The RC and CR filters run on XFIR, the processed input, not on the FFT result. RC uses
        ' dTemp2 and writes its result back into XFIR, so when both boxes are checked the CR stage
        ' (using dTemp) filters the RC output. Each stage runs only if its value is positive.
        If CheckBox9.Checked Or CheckBox10.Checked Then
            If CheckBox9.Checked AndAlso dTemp2 > 0 Then
                Call CalcRCfilter(dTemp2, iOverSample, iMaxData, XFIR, DataConvR)
                For i = 0 To iMaxData - 1
                    XFIR(i) = DataConvR(i)
                Next
            End If
            If CheckBox10.Checked AndAlso dTemp > 0 Then
                Call CalcCRfilter(dTemp, iOverSample, iMaxData, XFIR, DataConvR)
            End If

            ' The filtered wave is rescaled so its peak matches the current pic3 scale. An output
            ' peak of 0.5 against a plot peak of 1 multiplies every sample by 2. k1 gets the same
            ' factor.
            Call calcMaxMin(DataConvR, iMaxData, dTemp3, dTemp4)
            dTemp3 = Math.Max(dTemp3, Math.Abs(dTemp4))
            dTemp4 = Math.Max(tempMaxM, Math.Abs(tempMinM))
            For i = 0 To iMaxData - 1
                DataConvR(i) = DataConvR(i) * dTemp4 / dTemp3
            Next

            For i = 0 To iMaxData - 1
                k1(i) = k1(i) * dTemp4 / dTemp3
            Next


            ' Normally the time-domain result is drawn in orange over the reconstructed wave. When
            ' CheckBox22 is unchecked and the "NON" shape is selected, pic3 is cleared and the
            ' result is drawn alone in blue, on its own min and max.
            cLine = Color.Orange
            If CheckBox22.Checked = False And RadioButton16.Checked Then
                Call DrawDataCLEAR(pic3, Color.White)
                cLine = Color.Blue
                Call calcMaxMin(DataConvR, iMaxData, tempMaxM, tempMinM)
            End If
            If CheckBox3.Checked Then
                If CheckBox13.Checked Then
                    sFunc = "CR filter"
                Else
                    sFunc = ""
                End If
                Call DrawData(pic3, DataConvR, 0, iMaxData, iOverSample, cLine, tempMaxM, tempMinM, sFunc)
            Else
                If CheckBox13.Checked Then
                    sFunc = "CR filter(Part)"
                Else
                    sFunc = ""
                End If
                Call DrawData(pic3, DataConvR, _
                                      iOverSample * (FftDataGen - OrgFrq) / 2, _
                                      iOverSample * OrgFrq, _
                                  iOverSample, cLine, tempMaxM, tempMinM, sFunc)

            End If

            ' FFTの計算を行う
            For i = 0 To iMaxData - 1
                DataOrigWin(i) = 0
                DataOrig(i) = DataConvR(i)
            Next

            Call calcFFT(DataOrig, DataOrigWin, iMaxData, -1)
            Call calcAbs(DataOrig, DataOrigWin, DataFFT, iMaxData / 2)

            If CheckBox4.Checked Then
                ' The log reference is recomputed from the current pic3 scale, not from the input
                ' peak.
                dLogRef = Math.Max(Math.Abs(tempMaxM), Math.Abs(tempMinM))
                Call calcLog10(DataFFT, iMaxData / 2, dLogRef / (10 ^ Val(TextBox16.Text)))
                sScale = "LOG"
            Else
                sScale = "LIN"
            End If

            Call calcMaxMin(DataFFT, iMaxData / 2, tempMaxA, tempMinA)
            If CheckBox13.Checked Then
                sFunc = "FFT filtered"
            Else
                sFunc = ""
            End If
            Call DrawFFT(pic4, DataFFT, FftCutFrq, _
                        FftDataGen, Color.Orange, _
                        "BAR", sScale, tempMaxA, tempMinA, sFunc)

            ' チェックボックスが選択されている
            If CheckBox2.Checked Then
                If CheckBox13.Checked Then
                    sFunc = "FFT filtered"
                Else
                    sFunc = ""
                End If
                Call DrawFFT(pic4, DataFFT, FftCutFrq, _
                        FftDataGen, Color.Orange, _
                        "LINE", sScale, tempMaxA, tempMinA, sFunc)
            End If
        End If


        ' 比較対象(オリジナル)波形の表示
        If CheckBox21.Checked Then
            If CheckBox3.Checked Then
                Call DrawData(pic3, k1, 0, iMaxData, iOverSample, Color.Silver, tempMaxM, tempMinM, "")
            Else
                If CheckBox13.Checked Then
                    sFunc = "Orig Wave(Part)"
                Else
                    sFunc = ""
                End If
                Call DrawData(pic3, k1, _
                                      iOverSample * (FftDataGen - OrgFrq) / 2, _
                                      iOverSample * OrgFrq, _
                                  iOverSample, Color.Silver, tempMaxM, tempMinM, "")

            End If
        End If

skip:
    End Sub

End Class
