Imports 波形とFFT

Public Class EventTests
    <Fact>
    Public Sub Button3RedrawsTheSynthesisPane()
        Using f As Form1 = Shown()
            f.RadioButton38.Checked = True
            ' Clearing PictureBox1 to white first brings Inked to zero, so any ink counted after
            ' the click comes from Button3's redraw.
            f.DrawDataCLEAR(f.PictureBox1, Color.White)
            f.Button3.PerformClick()
            Assert.True(Inked(f.PictureBox1) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub OverlayCheckBoxAddsItsPartialSum()
        Using f As Form1 = Shown()
            f.RadioButton38.Checked = True
            ' The synthesis pane holds no blue before the check box changes, so blue counted
            ' afterwards comes from that change.
            Assert.Equal(0, Count(f.PictureBox1, Color.Blue))
            ' Setting Checked in code raises the check box's change event just as a click would.
            f.CheckBox23.Checked = True
            Assert.True(Count(f.PictureBox1, Color.Blue) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub WheelStepsAHarmonicCountAndStopsAt110()
        Using f As Form1 = Shown()
            f.TextBox39.Text = "109"
            ' Wheel sends each notch as a delta of 120 through the box's protected OnMouseWheel;
            ' one notch takes 109 to 110, and the next leaves it at 110.
            Wheel(f.TextBox39, 1)
            Assert.Equal("110", f.TextBox39.Text)
            Wheel(f.TextBox39, 1)
            Assert.Equal("110", f.TextBox39.Text)
            ' Twenty notches down end on 1, which the assert fixes as the floor of TextBox27.
            Wheel(f.TextBox27, -20)
            Assert.Equal("1", f.TextBox27.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BlackLineMenuMakesTheNextTraceBlack()
        Using f As Form1 = Shown()
            f.Button1.PerformClick()
            Assert.True(Count(f.PictureBox1, Color.Blue) > 0)
            f.線黒色ToolStripMenuItem.PerformClick()
            Assert.True(f.線黒色ToolStripMenuItem.Checked)
            ' The menu item both becomes checked and redraws pane 1 so that none of its blue trace
            ' is left.
            Assert.Equal(0, Count(f.PictureBox1, Color.Blue))
        End Using
    End Sub

    <Fact>
    Public Sub ExtAnalysesTheLoadedWave()
        ' An "Org" file in the program's layout: 32 header lines, a column line, then 192 samples of
        ' a wave with 32 points a cycle, from sample 928 (the window of TextBox1 5, 2 3, 3 6).
        Dim lines As New List(Of String) From {"Org Func. data=,x", "Date:,x", "Type:,Sin", "Data Number/Cycle =2^,6", "Function Number Cyclec=,3", "Area Number Cyclec=2^,5"}
        For i As Integer = 6 To 31
            lines.Add(i & ": , ")
        Next
        lines.Add("No.,X")
        For i As Integer = 928 To 928 + 191
            ' The invariant culture keeps a dot as the decimal mark on any machine, so a comma in
            ' a line only ever separates the two fields.
            lines.Add(i & "," & Math.Sin(2 * Math.PI * i / 32).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Dim file As String = TempFile("ext.csv")
        ' The lines are joined with a bare carriage return and end with a LastData line after the
        ' last sample.
        IO.File.WriteAllText(file, String.Join(vbCr, lines) & vbCr & "LastData,x")
        Using f As Form1 = Shown()
            ' The radio button is checked inside Answering, so any file dialog it opens is given
            ' this file and confirmed.
            Answering(Sub() f.RadioButton22.Checked = True, file)
            ' 2048 points with 32 a cycle peak at bin 64; the generated Sin would peak at bin 32.
            Assert.Equal(64, Peak(Data(f, "FFT"), 128))
        End Using
    End Sub
End Class
