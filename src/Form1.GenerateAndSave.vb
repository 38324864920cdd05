' Generates test waveforms into sample arrays and saves computed result arrays from the form as
' comma-separated text. FuncGenerate looks up a waveform by its string key and writes it into the
' caller's array over NumberOfLamda cycles of M samples, starting at index Delay. Most keys add to
' what the array already holds, so several calls on one array build up a composite signal. Unless
' bStartUpFlg is set, the button and checkbox handlers call CalcAndDisp. ResultDataSave writes a
' settings header taken from text boxes and radio buttons, then index/value rows from whichever
' form-level array the Index key selects.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The array x must already be large enough: most cases touch x(Delay) to x(Delay +
    ''' NumberOfLamda*M - 1). For example, NumberOfLamda = 2 and M = 64 give 128 samples. B shifts
    ''' the phase by B samples, and A sets the decay or shape where a case uses it. Double indices
    ''' into x are converted to Integer by rounding.
    ''' </summary>
    Public Sub FuncGenerate(sType As String, Delay As Double, NumberOfLamda As Double,
                         A As Double, B As Double, C As Double, D As Double,
                         ByRef x() As Double, ByVal M As Short)

        Dim t As Double
        ' R holds one coefficient for each of the 16 cascaded one-pole smoothing stages of the
        ' PINK case. RC holds each stage's running output.
        Dim R(16) As Double, RC(16) As Double
        Dim Av As Double, i As Integer

        Select Case sType
            ' The EXT key changes nothing and leaves x as it was passed in.
            Case "EXT"
            Case "PINK"
                '            A:Gain  NumberOfLamda:Duration   M:FsマストM/Dotに１ケ発生（ピッチM）  即ち　周期的エネルギー集中
                For i = 0 To 15 : RC(i) = 0 : Next
                ' RC was just cleared, so every PINK call starts its filter state from zero.
                R(15) = 0.5
                ' Each coefficient is a quarter of the one above it: R(15) = 0.5, R(14) = 0.125,
                ' R(13) = 0.03125, down to R(0) = 0.5 * 0.25^15. Low-index stages therefore
                ' respond far more slowly than high-index stages.
                For i = 15 To 1 Step -1 : R(i - 1) = R(i) * 0.25 : Next i

                Av = 0
                ' Seeds Rnd from the system timer, so each call gives a different noise sequence.
                Randomize()
                For t = 0 To NumberOfLamda * M - 1

                    Dim FR As Double
                    ' Rnd returns values in [0, 1), so FR starts as uniform noise in [-1, 1).
                    FR = 2 * Rnd() - 1

                    For i = 0 To 15
                        ' Each stage moves its state a fraction R(i) toward the current value.
                        ' That value is then averaged with the stage output before it enters the
                        ' next stage, so slow stages keep their low-frequency content in the mix.
                        RC(i) = FR * R(i) + RC(i) * (1 - R(i))
                        FR = (FR + RC(i)) * 0.5
                    Next i
                    ' A final smoothing step keeps 75% of the new value and 25% of the previous
                    ' output.
                    Av = 0.75 * FR + 0.25 * Av
                    x(t + Delay) = x(t + Delay) + Av
                Next t
            Case "WHITE"
                '            A:Gain  NumberOfLamda:Duration   M:FsマストM/Dotに１ケ発生（ピッチM）  即ち　周期的エネルギー集中
                Randomize()
                For t = 0 To NumberOfLamda * M - 1
                    ' Adds uniform noise in [-1, 1) to each sample.
                    x(t + Delay) += 2 * Rnd() - 1
                Next t

            Case "COS"
                For t = 0 To NumberOfLamda * M - 1
                    ' Adds cos - 1, a dip from 0 down to -2 at mid-cycle when B = 0, so the added
                    ' signal never goes above zero.
                    x(t + Delay) = x(t + Delay) - 1 + System.Math.Cos((t + B) * 2 * Math.PI / M)
                Next t


            Case "P2EXPCOS"
                For t = 0 To NumberOfLamda * M - 1
                    ' The integer division t \ M makes the decay step once per cycle: cycle k is
                    ' scaled by exp(-A*k). With A = 0.5, cycle 0 has scale 1 and cycle 1 has about
                    ' 0.607. The added pulse is (1 - cos) * 0.635, subtracted here.
                    x(t + Delay) = x(t + Delay) - (1 - System.Math.Cos((t + B) * 2 * Math.PI / M)) * 0.635 * Math.Exp(-A * (t \ M))
                Next t


            Case "HCOS"
                For t = 0 To NumberOfLamda * M - 1
                    ' Squaring 1 + sin gives a non-negative pulse from 0 to 4 in each period.
                    x(t + Delay) = x(t + Delay) + (1 + System.Math.Sin((t + B) * 2 * Math.PI / M)) ^ 2
                Next t

            Case "SINS"
                Dim K1 As Double, K2 As Double
                ' Val returns 0 for text it cannot read, so an empty box removes that harmonic.
                K1 = Val(TextBox5.Text) : K2 = Val(TextBox6.Text)
                For t = 0 To NumberOfLamda * M - 1
                    ' Adds a fundamental plus 2nd and 3rd harmonics weighted K1 and K2, and a 4th
                    ' weighted 0.7*K1. The fundamental and 4th harmonic are also shifted in phase
                    ' by Delay/6 and Delay/12 samples.
                    x(t + Delay) += System.Math.Sin((t + B + Delay / 6) * 2 * Math.PI / M) + K1 * System.Math.Sin((t + B) * 4 * Math.PI / M) + K2 * System.Math.Sin((t + B) * 6 * Math.PI / M) + 0.7 * K1 * System.Math.Sin((t + B + Delay / 12) * 8 * Math.PI / M)
                Next t

            Case "SIN"
                For t = 0 To NumberOfLamda * M - 1
                    x(t + Delay) = x(t + Delay) + Math.Sin((t + B) * 2 * Math.PI / M)
                Next t

            Case "P2EXPSIN"
                '            A:Gain  NumberOfLamda:Duration   M:FsマストM/Dotに１ケ発生（ピッチM）  即ち　周期的エネルギー集中
                For t = 0 To NumberOfLamda * M - 1
                    ' Adds a sine of amplitude 0.635 with the same once-per-cycle step decay
                    ' exp(-A*k) as P2EXPCOS.
                    x(t + Delay) = x(t + Delay) + 0.635 * Math.Exp(-A * (t \ M)) * Math.Sin((t + B) * 2 * Math.PI / M)
                Next t

            ' The loop limit adds Delay, so x must reach index 2*Delay + NumberOfLamda*M - 1.
            ' Samples with t <= B are left unchanged, and every later sample gets +1.
            Case "STEP"
                '         A:Gain
                '         B:n0 スイッチORフェィズシフト
                For t = 0 To NumberOfLamda * M - 1 + Delay
                    If t > B Then
                        x(t + Delay) = x(t + Delay) + 1
                    End If
                Next t

            Case "SQUARE"
                ' Covers only the first half cycle, t = 0 to M/2 - 1, and ignores NumberOfLamda.
                ' With M = 64 and B = -1 this adds 32 ones.
                For t = 0 To M / 2 - 1
                    If t > B Then
                        x(t + Delay) = x(t + Delay) + 1
                    End If
                Next t

            Case "BURST"
                '         A:Gain                   M Cycle :  面積対称
                '         B:n0 スイッチORフェィズシフト
                For t = 0 To NumberOfLamda * M - 1
                    ' Adds 1 during the first half of every cycle and nothing during the second
                    ' half; B is not used here.
                    If t Mod M < M / 2 Then
                        x(t + Delay) = x(t + Delay) + 1
                    End If
                Next t

            Case "P2EXPBURST"
                '         A:Gain                   M Cycle :  面積対称
                '         B:n0 スイッチORフェィズシフト
                For t = 0 To NumberOfLamda * M - 1
                    If t Mod M < M / 2 Then
                        ' Same half-cycle gating as BURST, but the level is 0.635 * exp(-A*k) for
                        ' cycle k.
                        x(t + Delay) = x(t + Delay) + 0.635 * Math.Exp(-A * (t \ M))
                    End If
                Next t

            Case "BURSTPM"
                For t = 0 To NumberOfLamda * M - 1
                    ' Adds +1 for the first half of each B-shifted cycle and -1 for the second
                    ' half, so each full cycle sums to zero.
                    If (t + B) Mod M < (M / 2) Then
                        x(t + Delay) += 1
                    Else
                        x(t + Delay) -= 1
                    End If
                Next t

            Case "P2EXPBURSTPM"
                For t = 0 To NumberOfLamda * M - 1
                    If (t + B) Mod M < M / 2 Then
                        ' Same ±gating as BURSTPM, with amplitude 0.318 decaying by exp(-A*k) per
                        ' cycle.
                        x(t + Delay) += 0.318 * Math.Exp(-A * (t \ M))
                    Else
                        x(t + Delay) -= 0.318 * Math.Exp(-A * (t \ M))
                    End If
                Next t

            Case "TRIANGLE"
                Dim w As Double, U As Double
                ' U is a quarter period, so each segment changes the output by 1. The wave rises
                ' 0→1, falls 1→0, falls 0→-1, then rises -1→0. For M = 8 and B = 0: w = 2 gives 1,
                ' w = 5 gives -0.5, and w = 7 gives -0.5.
                U = M / 4
                For t = 0 To NumberOfLamda * M - 1
                    w = (t + B) Mod M
                    If w < M / 4 Then
                        x(t + Delay) = x(t + Delay) + w / U
                    ElseIf w < M / 2 Then
                        x(t + Delay) = x(t + Delay) + 1 - (w - M / 4) / U
                    ElseIf w < M * 3 / 4 Then
                        x(t + Delay) = x(t + Delay) - ((w - M / 2) / U)
                    Else
                        x(t + Delay) = x(t + Delay) - ((M - w) / U)
                    End If
                Next t

            ' Like STEP, the loop limit includes Delay, so x must reach index 2*Delay +
            ' NumberOfLamda*M - 1.
            Case "EXP"
                '         A:shape StudyArea
                '         NumberOfLamda*M size
                For t = 0 To NumberOfLamda * M + Delay - 1
                    ' The decay is continuous in t/M, so A = 1 drops the value to e^-1, about
                    ' 0.368, after one period.
                    x(t + Delay) += Math.Exp(-A * t / M)
                Next t

            Case "EXPSIN"
                '         A:shape StudyArea
                '         NumberOfLamda*M size
                For t = 0 To NumberOfLamda * M - 1
                    ' Sine under a smooth exponential envelope, with no per-cycle stepping.
                    x(t + Delay) += Math.Exp(-A * t / M) * Math.Sin(2 * Math.PI * (t + B) / M)
                Next t

            Case "SINCHIRP"
                '         A:shape StudyArea
                '         NumberOfLamda*M size
                For t = 0 To NumberOfLamda * M - 1
                    ' The phase (t+B)/M is scaled by exp(A/Fac*(t - M/2)). That factor is 1 at t =
                    ' M/2 and, for A/Fac > 0, grows afterwards, so the oscillation speeds up over
                    ' time.
                    x(t + Delay) += Math.Sin(2 * Math.PI * ((t + B) / M * Math.Exp(A / Fac * (t - M / 2))))
                Next t

            Case "SQRCHIRP"
                '         A:shape StudyArea
                '         NumberOfLamda*M size
                For t = 0 To NumberOfLamda * M - 1
                    If Math.Sin(2 * Math.PI * ((t + B) / M * Math.Exp(A / Fac * (t - M / 2)))) > 0 Then
                        ' Overwrites the sample instead of adding to it, so earlier contents of
                        ' this span are lost. The value is +1 where the chirp sine is positive and
                        ' -1 where it is zero or negative.
                        x(t + Delay) = 1
                    Else : x(t + Delay) = -1
                    End If
                Next t

            Case "GAUSIANSIN"
                '         A:shape StudyArea
                '         NumberOfLamda*M size
                '         B:Fc
                For t = 0 To NumberOfLamda * M - 1
                    ' The Gaussian envelope peaks at the middle of the span, t =
                    ' NumberOfLamda*M/2. With A = 1 and M = 64 it falls to e^-1 at 64 samples from
                    ' the centre.
                    x(t + Delay) += Math.Exp(-(A / M * (t - NumberOfLamda * M / 2)) ^ 2) * Math.Sin(2 * Math.PI * (t + B) / M)
                Next t

        End Select


    End Sub

    ''' <summary>
    ''' Handles both Button1 and Button3. While bStartUpFlg is True, clicks do nothing.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click, Button3.Click
        If bStartUpFlg = True Then Exit Sub

        CalcAndDisp()
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If bStartUpFlg = True Then Exit Sub

        ' TextBox16 can be edited only while CheckBox4 is ticked. The recalculation then runs with
        ' the new setting.
        If CheckBox4.Checked = True Then TextBox16.Enabled = True Else TextBox16.Enabled = False

        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Saves the FFT array through ResultDataSave.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        Call ResultDataSave("FFT")
    End Sub

    ''' <summary>
    ''' Any runtime error jumps to the warning label, which shows the error, restores the cursor and
    ''' calls CalcAndDisp. Index must be one of FFT, ORG, RFFT, FilFFT, DISTR or DSTATT. Any other
    ''' value writes nothing.
    ''' </summary>
    Private Sub ResultDataSave(ByVal Index As String)
        On Error GoTo warning
        Dim S As String, File As String
        Dim i As Integer
        With SaveFileDialog1
            .RestoreDirectory = True
            .OverwritePrompt = True
            .Title = "名を付けデータの保存"
            .Filter = "CSV(*.csv)|*.csv|Data(*.dat)|*.dat"
            .FilterIndex = 1
            ' If the dialog is cancelled, the method returns before the cursor has been changed,
            ' so no reset is needed.
            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ' .csv or .dat is accepted in either case.
                If LCase(System.IO.Path.GetExtension(.FileName)) = ".csv" _
                    Or LCase(System.IO.Path.GetExtension(.FileName)) = ".dat" Then
                    ' The extension test uses LCase, so upper-case extensions such as .CSV are
                    ' accepted too.
                    File = .FileName
                Else : MsgBox("テキストファイルを指定ください。", MsgBoxStyle.OkOnly, "注意") : Exit Sub
                End If
            Else : Exit Sub
            End If
            File = .FileName
        End With
        If File = "" Then Exit Sub

        ' Every row ends with Chr(13) alone (CR without LF), and fields are separated by commas.
        If Index = "FFT" Then
            S = "FFT data=," & File & Chr(13)
        ElseIf Index = "ORG" Then
            S = "Org Func. data=," & File & Chr(13)
        ElseIf Index = "RFFT" Then
            S = "Reverse FFT. data=," & File & Chr(13)
        ElseIf Index = "FilFFT" Then
            S = "Filtered FFT. data=," & File & Chr(13)
        ElseIf Index = "DISTR" Then
            S = "Distribution Func. data=," & File & Chr(13)
        ElseIf Index = "DSTATT" Then
            S = "Distribution Att . data=," & File & Chr(13)
        Else : GoTo Exit0
        End If

        ' Exit0 restores the cursor on the normal path, and the error handler restores it on
        ' failure.
        Cursor = Cursors.WaitCursor : Refresh()

        S = S & "Date:," & Now.ToString & Chr(13)

        ' Only the first checked button in this order is recorded. If none is checked, the Type
        ' row is omitted and every later row moves up one line.
        If RadioButton1.Checked = True Then
            S = S & "Type:," & RadioButton1.Text & Chr(13)
        ElseIf RadioButton2.Checked = True Then
            S = S & "Type:," & RadioButton2.Text & Chr(13)
        ElseIf RadioButton3.Checked = True Then
            S = S & "Type:," & RadioButton3.Text & Chr(13)
        ElseIf RadioButton4.Checked = True Then
            S = S & "Type:," & RadioButton4.Text & Chr(13)
        ElseIf RadioButton5.Checked = True Then
            S = S & "Type:," & RadioButton5.Text & Chr(13)
        ElseIf RadioButton6.Checked = True Then
            S = S & "Type:," & RadioButton6.Text & Chr(13)
        ElseIf RadioButton7.Checked = True Then
            S = S & "Type:," & RadioButton7.Text & Chr(13)
        ElseIf RadioButton8.Checked = True Then
            S = S & "Type:," & RadioButton8.Text & Chr(13)
        ElseIf RadioButton12.Checked = True Then
            S = S & "Type:," & RadioButton12.Text & Chr(13)
        ElseIf RadioButton13.Checked = True Then
            S = S & "Type:," & RadioButton13.Text & Chr(13)
        ElseIf RadioButton14.Checked = True Then
            S = S & "Type:," & RadioButton14.Text & Chr(13)
        ElseIf RadioButton22.Checked = True Then
            S = S & "Type:," & RadioButton22.Text & Chr(13)
        ElseIf RadioButton30.Checked = True Then
            S = S & "Type:," & RadioButton30.Text & Chr(13)
        ElseIf RadioButton31.Checked = True Then
            S = S & "Type:," & RadioButton31.Text & Chr(13)
        End If

        S = S & "Data Number/Cycle =2^," & TextBox3.Text & Chr(13)
        S = S & "Function Number Cyclec=," & TextBox2.Text & Chr(13)
        S = S & "Area Number Cyclec=2^," & TextBox1.Text & Chr(13)

        ' Writes 26 rows labelled 6 to 31 with an empty second field. Str puts a leading space
        ' before non-negative numbers.
        For i = 6 To 32 - 1
            S = S & Str(i) & ": , " & Chr(13)
        Next i

        If Index = "FFT" Then

            S = S & "No.,FFT" & Chr(13)
            ' Row count is 2^TextBox1 × TextBox4. For example, TextBox1 = 10 and TextBox4 = 1 give
            ' rows 0 to 1023.
            For i = 0 To (2 ^ Val(TextBox1.Text)) * Val(TextBox4.Text) - 1
                S = S & Str(i) & "," & Str(FFT(i))
                S = S & Chr(13)
            Next i

        ElseIf Index = "FilFFT" Then

            S = S & "No.,FilteredFFT" & Chr(13)
            For i = 0 To (2 ^ Val(TextBox1.Text)) * Val(TextBox4.Text) - 1
                S = S & Str(i) & "," & Str(FFT2(i))
                S = S & Chr(13)
            Next i

        ElseIf Index = "ORG" Then

            Dim Stx As Integer, Lim As Integer
            ' Stx and Lim select TextBox2 cycles of 2^TextBox3 samples, centred in 2^TextBox1
            ' cycles. With 6, 4 and 4 (TextBox3, TextBox1, TextBox2): Stx = 64*(16-4)/2 = 384 and
            ' Lim = 256, so rows 384 to 639 are written. The same window is used for the RFFT,
            ' DISTR and DSTATT cases.
            Stx = CInt((2 ^ Val(TextBox3.Text)) * ((2 ^ Val(TextBox1.Text)) - Val(TextBox2.Text)) / 2)
            Lim = CInt((2 ^ Val(TextBox3.Text)) * Val(TextBox2.Text))
            S = S & "No.,X" & Chr(13)
            For i = Stx To Stx + Lim - 1
                S = S & Str(i) & "," & Str(XX(i)) : S = S & Chr(13)
            Next i

        ElseIf Index = "RFFT" Then

            Dim Stx As Integer, Lim As Integer
            Stx = CInt((2 ^ Val(TextBox3.Text)) * ((2 ^ Val(TextBox1.Text)) - Val(TextBox2.Text)) / 2)
            Lim = CInt((2 ^ Val(TextBox3.Text)) * Val(TextBox2.Text))
            S = S & "No.,RversedX" & Chr(13)
            For i = Stx To Stx + Lim - 1
                S = S & Str(i) & "," & Str(Xxx(i)) : S = S & Chr(13)
            Next i

        ElseIf Index = "DISTR" Then
            If RadioButton29.Checked = True Then
                S = S & "Gauss λ*" & TextBox13.Text & Chr(13)
            ElseIf RadioButton35.Checked = True Then
                S = S & "Tria. λ*" & TextBox13.Text & Chr(13)
            Else
                S = S & "Sqr. λ*" & TextBox13.Text & Chr(13)
            End If
            Dim Stx As Integer, Lim As Integer
            Stx = CInt((2 ^ Val(TextBox3.Text)) * ((2 ^ Val(TextBox1.Text)) - Val(TextBox2.Text)) / 2)
            Lim = CInt((2 ^ Val(TextBox3.Text)) * Val(TextBox2.Text))
            S = S & "No.,DistributionX" & Chr(13)
            For i = Stx To Stx + Lim - 1
                S = S & Str(i) & "," & Str(DistF(i)) : S = S & Chr(13)
            Next i
        ElseIf Index = "DSTATT" Then
            If RadioButton29.Checked = True Then
                S = S & "Gauss λ*" & TextBox13.Text & Chr(13)
            ElseIf RadioButton35.Checked = True Then
                S = S & "Tria. λ*" & TextBox13.Text & Chr(13)
            Else
                S = S & "Sqr. λ*" & TextBox13.Text & Chr(13)
            End If
            Dim Stx As Integer, Lim As Integer
            Stx = CInt((2 ^ Val(TextBox3.Text)) * ((2 ^ Val(TextBox1.Text)) - Val(TextBox2.Text)) / 2)
            Lim = CInt((2 ^ Val(TextBox3.Text)) * Val(TextBox2.Text))
            S = S & "No.,DSTATTX" & Chr(13)
            For i = Stx To Stx + Lim - 1
                S = S & Str(i) & "," & Str(ResWave(i)) : S = S & Chr(13)
            Next i

        End If

        ' Passing False replaces any existing file with the header and data built up in S.
        My.Computer.FileSystem.WriteAllText(File, S, False)
        ' Appends a final LastData row with no line ending after it.
        My.Computer.FileSystem.WriteAllText(File, "LastData,Sample Corp.2009/4", True)

' Both the successful save and an unknown Index arrive here.
Exit0:
        Cursor = Cursors.Default
        Exit Sub

' The message shows the error number, its source and its description.
warning:
        If Err.Number <> 0 Then
            S = "Error # " & Str(Err.Number) & " was generated by " _
                & Err.Source & vbCrLf & Err.Description
            MsgBox(S, MsgBoxStyle.Information, "Error")
        End If
        Cursor = Cursors.Default
        ' Calls CalcAndDisp again after a failed save.
        Call CalcAndDisp()
        Exit Sub
    End Sub

End Class
