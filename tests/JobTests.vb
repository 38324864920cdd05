Imports 波形とFFT

' One test for each job of JOBS.md that the other files leave out, through the form's controls.
Public Class JobTests
    <Fact>
    Public Sub J2_SpectrumOfASinPeaksAtTheFundamental()
        Using f As Form1 = Shown()
            ' Button1 computes and draws with the form's default settings, which give the Sin wave
            ' checked in the caption below.
            f.Button1.PerformClick()
            ' 3 cycles of amplitude 1000 (Fac) in 2048 points: bin 32 holds 1000 / 2 * 192 / 2048.
            Assert.Equal(46.875, Data(f, "FFT")(32), 9)
            ' Peak looks only at bins 1 to 127; the range 30 to 34 allows the peak to sit a little
            ' off bin 32.
            Assert.InRange(Peak(Data(f, "FFT"), 128), 30, 34)
            ' The caption starts with the wave name, the total point count and the points per
            ' cycle.
            Assert.StartsWith("SIN 2048points  64points/Cycle", f.Text)
            ' Both the wave pane and the spectrum pane must have non-white pixels.
            Assert.True(Inked(f.PictureBox1) > 0 And Inked(f.PictureBox2) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub J3_LimiterAddsTheThirdHarmonic()
        Using f As Form1 = Shown()
            f.Button1.PerformClick()
            ' Bin 96 is three times the fundamental's bin 32, so this ratio measures the third
            ' harmonic before the limiter is on.
            Dim clean As Double = Data(f, "FFT")(96) / Data(f, "FFT")(32)
            f.TextBox14.Text = "0.3"
            ' With TextBox14 at 0.3, checking CheckBox16 must raise that ratio more than fivefold;
            ' the check box's change event recomputes the arrays.
            f.CheckBox16.Checked = True
            Assert.True(Data(f, "FFT")(96) / Data(f, "FFT")(32) > 5 * clean)
        End Using
    End Sub

    <Fact>
    Public Sub J4_RectangularFilterKeepsTheBandAndRebuildsTheWave()
        Using f As Form1 = Shown()
            f.RadioButton15.Checked = True
            Dim orig() As Double = Data(f, "FFT"), kept() As Double = Data(f, "FFT2")
            ' Bin 32 lies inside the band and keeps its value; bins 15 and 49 lie just outside it
            ' and are zeroed, which pins the band to bins 16 to 48.
            Assert.Equal(orig(32), kept(32), 9)
            Assert.Equal(0, kept(15)) : Assert.Equal(0, kept(49))
            ' The rebuilt wave is the real part of bins 16 to 48 taken back, here summed directly.
            Dim xx() As Double = Data(f, "XX"), t As Integer = Peak(xx, 2048), re, im, rebuilt As Double
            ' For each kept bin k, re and im are the real and imaginary parts of the forward
            ' transform of XX, scaled by 1 / 2048 with a minus sign on the sine term.
            For k As Integer = 16 To 48
                re = 0 : im = 0
                For n As Integer = 0 To 2047
                    re += xx(n) * Math.Cos(2 * Math.PI * k * n / 2048) / 2048
                    im -= xx(n) * Math.Sin(2 * Math.PI * k * n / 2048) / 2048
                Next
                ' The real part of (re + i im) times e^(i 2 pi k t / 2048) is re cos minus im sin,
                ' and that is the bin's share at sample t.
                rebuilt += re * Math.Cos(2 * Math.PI * k * t / 2048) - im * Math.Sin(2 * Math.PI * k * t / 2048)
            Next
            ' t is the sample where XX peaks, with Peak scanning samples 1 to 2047; Xxx must match
            ' the direct sum to six decimals.
            Assert.Equal(rebuilt, Data(f, "Xxx")(t), 6)
            f.TextBox8.Text = "2"
            ' A TextBox8 of 2 is refused by colouring both TextBox8 and TextBox9 red.
            Assert.Equal(Color.Red, f.TextBox8.ForeColor)
            Assert.Equal(Color.Red, f.TextBox9.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub J5_AutocorrelationDrawsThreePanesAndRefusesTextBox3AboveTextBox1()
        Using f As Form1 = Shown()
            f.RadioButton27.Checked = True
            f.RadioButton33.Checked = True
            ' With both radio buttons checked, panes 2, 3 and 4 all hold non-white pixels.
            Assert.True(Inked(f.PictureBox2) > 0 And Inked(f.PictureBox3) > 0 And Inked(f.PictureBox4) > 0)
            ' A TextBox3 of 7 is larger than TextBox1's default of 5; the form answers with
            ' exactly one message box.
            Dim said As List(Of String) = Answering(Sub() f.TextBox3.Text = "7")
            Assert.Equal({"周期点よりFFT範囲を大きくしてください。"}, said)
            ' After the refusal, pane 3 is left wholly white.
            Assert.Equal(0, Inked(f.PictureBox3))
        End Using
    End Sub

    <Fact>
    Public Sub J6_RectangularDelaySmearsTheWave()
        Using f As Form1 = Shown()
            f.RadioButton32.Checked = True
            f.RadioButton28.Checked = True
            ' Lw = 64 * 0.3, rounded to 19: weight 1 on delays 1 to 18.
            Dim dist() As Double = Data(f, "DistF"), x() As Double = Data(f, "XX")
            ' DistF keeps the weight for delay d at index 1024 + d: zero at delay 0, one for
            ' delays 1 to 18, and zero again at 19.
            Assert.Equal(0, dist(1024)) : Assert.Equal(1, dist(1025)) : Assert.Equal(1, dist(1042)) : Assert.Equal(0, dist(1043))
            Dim sum As Double = 0
            For d As Integer = 1 To 18
                sum += x(1000 - d)
            Next
            ' ResWave at sample 1000 must equal the sum of the 18 earlier samples of XX, scaled by
            ' 4 / 19.
            Assert.Equal(sum * 4 / 19, Data(f, "ResWave")(1000), 6)
        End Using
    End Sub

    <Fact>
    Public Sub J7_SquareSynthesisIsHighThenLow()
        Using f As Form1 = Shown()
            f.RadioButton38.Checked = True
            f.RadioButton41.Checked = True
            ' h is the pane's height less the two 20-pixel margins, the box that the trace fills
            ' from top to bottom.
            Dim pic As PictureBox = f.PictureBox1, bmp As Bitmap = CType(pic.Image, Bitmap), h As Integer = pic.Height - 40
            ' 3 cycles of 8192 samples: a quarter cycle in is high, three quarters in is low.
            For Each c In {New With {.i = 2048, .y0 = 20, .y1 = 20 + h \ 4}, New With {.i = 6144, .y0 = 20 + 3 * h \ 4, .y1 = 20 + h}}
                ' Sample i maps across 0 to 24575 (3 * 8192 - 1) between the 20-pixel margins.
                ' Sample 2048 lies a quarter into the first cycle and is sought in the top quarter
                ' of the box; sample 6144 lies three quarters in and is sought in the bottom
                ' quarter.
                Dim px As Integer = CInt(20 + c.i * (pic.Width - 40) / 24575), found As Boolean = False
                For y As Integer = c.y0 To c.y1
                    If bmp.GetPixel(px, y).ToArgb() = Color.Black.ToArgb() Then found = True
                Next
                Assert.True(found)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub J8_EachSaveWritesItsHeaderAndValues()
        Using f As Form1 = Shown()
            f.Button1.PerformClick()
            ' Each save item is paired with the tag its first line must start with and the column
            ' line that precedes its values.
            Dim kinds = {New With {.item = f.名前を付けて保存AToolStripMenuItem, .tag = "Org Func. data=", .column = "No.,X"},
                         New With {.item = f.ToolStripMenuItem1, .tag = "FFT data=", .column = "No.,FFT"},
                         New With {.item = f.ToolStripMenuItem2, .tag = "Filtered FFT. data=", .column = "No.,FilteredFFT"},
                         New With {.item = f.ToolStripMenuItem3, .tag = "Reverse FFT. data=", .column = "No.,RversedX"},
                         New With {.item = f.ToolStripMenuItem4, .tag = "Distribution Func. data=", .column = "No.,DistributionX"},
                         New With {.item = f.ToolStripMenuItem5, .tag = "Distribution Att . data=", .column = "No.,DSTATTX"}}
            For Each k In kinds
                Dim file As String = TempFile("saved.csv")
                Answering(Sub() k.item.PerformClick(), file)
                ' The file is split on carriage returns alone, the separator that these saves use.
                Dim lines() As String = IO.File.ReadAllText(file).Split(ChrW(13))
                Assert.StartsWith(k.tag, lines(0))
                ' The delay kinds add their distribution's name after the 32 header lines.
                Dim col As Integer = Array.IndexOf(lines, k.column)
                ' The column line sits at index 32, or at 33 for the two Distribution kinds.
                Assert.Equal(If(k.tag.StartsWith("Dist"), 33, 32), col)
                ' Lines after the column line, less the final one, give 128 values for spectra and
                ' 192 for waves.
                Assert.Equal(If(k.column.Contains("FFT"), 128, 192), lines.Length - col - 2)
                ' Str puts a leading space before a non-negative number, so bin 32 is written as "
                ' 32," followed by Str of its value.
                If k.tag = "FFT data=" Then Assert.Equal(" 32," & Str(Data(f, "FFT")(32)), lines(col + 33))
            Next
            Dim txt As String = TempFile("saved.txt")
            ' A .txt name is refused with one message box, and no file is written.
            Assert.Equal({"テキストファイルを指定ください。"}, Answering(Sub() f.ToolStripMenuItem1.PerformClick(), txt))
            Assert.False(IO.File.Exists(txt))
        End Using
    End Sub

    <Fact>
    Public Sub J9_OpenRestoresTheSettingsAndRefusesAnFftFile()
        Using f As Form1 = Shown()
            f.RadioButton2.Checked = True
            Dim org As String = TempFile("org.csv"), fft As String = TempFile("fft.csv")
            Answering(Sub() f.名前を付けて保存AToolStripMenuItem.PerformClick(), org)
            Answering(Sub() f.ToolStripMenuItem1.PerformClick(), fft)
            f.RadioButton1.Checked = True
            f.TextBox1.Text = "6" : f.TextBox2.Text = "2" : f.TextBox3.Text = "5"
            Answering(Sub() f.開くOToolStripMenuItem.PerformClick(), org)
            Assert.True(f.RadioButton2.Checked)
            ' Opening the saved Org file restores RadioButton2 and the values 5, 3 and 6 over the
            ' ones typed just before.
            Assert.Equal({"5", "3", "6"}, {f.TextBox1.Text, f.TextBox2.Text, f.TextBox3.Text})
            ' Cancel reads no file, not even the one chosen before.
            f.TextBox2.Text = "2"
            ' Cancel in the Open dialog leaves TextBox2 as it is.
            Answering(Sub() f.開くOToolStripMenuItem.PerformClick(), org, "Cancel")
            Assert.Equal("2", f.TextBox2.Text)
            ' A file saved as FFT data is refused with one message box when opened as a wave.
            Assert.Equal({"ファイルのタイプが異なります。"}, Answering(Sub() f.開くOToolStripMenuItem.PerformClick(), fft))
        End Using
    End Sub

    <Fact>
    Public Sub J10_SettingsComeBackWithTheStoredComment()
        Using f As Form1 = Shown()
            f.CheckBox4.Checked = True : f.TextBox16.Text = "3" : f.RadioButton10.Checked = True : f.TextBox9.Text = "2.5"
            Dim file As String = TempFile("setting.csv")
            Answering(Sub() f.ToolStripMenuItem6.PerformClick(), file)
            Dim text As String = IO.File.ReadAllText(file)
            Assert.StartsWith("Wave FFT etc. Setting File=,", text)
            Assert.StartsWith("End of file", text.Split({vbCrLf}, StringSplitOptions.None)(100))
            ' The comment block is set between "#-#Comment#-#" marks just before the end marker.
            IO.File.WriteAllText(file, text.Replace("End of file", "#-#Comment#-#メモ#-#Comment#-#End of file"))
            f.CheckBox4.Checked = False : f.TextBox16.Text = "5" : f.RadioButton11.Checked = True : f.TextBox9.Text = "1.5"
            Answering(Sub() f.ToolStripMenuItem7.PerformClick(), file)
            Assert.True(f.CheckBox4.Checked And f.RadioButton10.Checked)
            Assert.Equal({"3", "2.5"}, {f.TextBox16.Text, f.TextBox9.Text})
            ' Loading the settings puts the stored comment into TextBox26 and moves that box to a
            ' Top of 280.
            Assert.Equal("メモ", f.TextBox26.Text)
            Assert.Equal(280, f.TextBox26.Top)
            f.TextBox9.Text = "1.5"
            ' Cancel when loading settings leaves TextBox9 at the value just typed.
            Answering(Sub() f.ToolStripMenuItem7.PerformClick(), file, "Cancel")
            Assert.Equal("1.5", f.TextBox9.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J11_ArrangementCyclesThroughFiveLayouts()
        Using f As Form1 = Shown()
            Dim seen As New List(Of Point)
            For i As Integer = 1 To 5
                ' Each toggle of CheckBox7 steps to the next layout, and the position of
                ' PictureBox3 is recorded after each step.
                f.CheckBox7.Checked = Not f.CheckBox7.Checked
                seen.Add(f.PictureBox3.Location)
            Next
            ' 1 keeps two rows; 2 to 4 stack pane 3 under pane 1; the fifth goes back and unchecks.
            Assert.True(seen(0).X > 2)
            Assert.Equal({2, 2, 2}, {seen(1).X, seen(2).X, seen(3).X})
            Assert.Equal(seen(0), seen(4))
            Assert.False(f.CheckBox7.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub J14_VersionBoxShowsTheVersion()
        Using f As Form1 = Shown()
            Dim said As List(Of String) = Answering(Sub() f.バージョン情報AToolStripMenuItem.PerformClick())
            ' The version box is the only message box shown, and its text must contain the version
            ' string.
            Assert.Contains("Version 1.00.0", said.Single())
        End Using
    End Sub

    <Fact>
    Public Sub J16_KeysAndWheelStepAndClamp()
        Using f As Form1 = Shown()
            ' One wheel notch takes TextBox9 from its default to 1.55.
            Wheel(f.TextBox9, 1) : Assert.Equal("1.55", f.TextBox9.Text)
            Wheel(f.TextBox2, 1) : Wheel(f.TextBox5, 1) : Wheel(f.TextBox6, 1) : Wheel(f.TextBox8, 1)
            ' The values show each box's own wheel step and how its result is written as text.
            Assert.Equal({"3.1", "1.1", ".05", "0.51"}, {f.TextBox2.Text, f.TextBox5.Text, f.TextBox6.Text, f.TextBox8.Text})
            ' Two PageDowns take TextBox9 from 1.55 down to 0.01.
            Key(f.TextBox9, Keys.PageDown) : Key(f.TextBox9, Keys.PageDown) : Assert.Equal("0.01", f.TextBox9.Text)
            f.TextBox7.Text = "95"
            Key(f.TextBox7, Keys.PageUp) : Assert.Equal("100", f.TextBox7.Text)
            ' The TextBox1 steps run inside Answering, because a refused step opens a message box
            ' that would otherwise wait for a click.
            Dim said As List(Of String) = Answering(
                Sub()
                    Key(f.TextBox1, Keys.Up) : Assert.Equal(6, Val(f.TextBox1.Text))
                    Key(f.TextBox1, Keys.PageUp) : Assert.Equal(16, Val(f.TextBox1.Text))
                    Wheel(f.TextBox1, -1) : Assert.Equal("15", f.TextBox1.Text)
                End Sub)
            ' 2^15 cycles of 2^6 points is past maxdata: each such step is refused with a message.
            Assert.Contains("FFTの計算範囲が広すぎです。" & vbCr & "FFT計算範囲と1周期のデータ数" & vbCr & "の合計を15以下にしてください。", said)
        End Using
    End Sub
End Class
