Imports 波形とFFT

Public Class RoutineTests
    <Fact>
    Public Sub FftPutsHalfTheAmplitudeInTheBinAndInverseGivesTheSineBack()
        ' x and y hold the real and imaginary parts in place, and a receives the magnitudes of
        ' bins 0 to 31.
        Dim x(63) As Double, y(63) As Double, a(31) As Double
        For i As Integer = 0 To 63
            x(i) = 3 * Math.Sin(2 * Math.PI * 4 * i / 64)
        Next
        Dim orig As Double() = CType(x.Clone(), Double())
        ' A last argument of -1 runs the forward transform and 1 the inverse, each overwriting x
        ' and y.
        calcFFT(x, y, 64, -1)
        calcAbs(x, y, a, 32)
        ' Amplitude 3 at exactly 4 cycles puts magnitude 1.5 in bin 4; because the frequency falls
        ' exactly on a bin, bin 5 stays zero.
        Assert.Equal(1.5, a(4), 9)
        Assert.Equal(0, a(5), 9)
        ' The inverse must give back the sine to nine decimals and leave no imaginary part, so the
        ' scaling of the two directions must cancel.
        calcFFT(x, y, 64, 1)
        For i As Integer = 0 To 63
            Assert.Equal(orig(i), x(i), 9)
            Assert.Equal(0, y(i), 9)
        Next
    End Sub

    <Fact>
    Public Sub WindowsAtTheirEndsAndMiddle()
        Dim x() As Double = Enumerable.Repeat(1.0, 8).ToArray(), y() As Double = Enumerable.Repeat(2.0, 8).ToArray()
        windHanning(x, y, 8)
        ' Hanning weighs point i by 0.5 - 0.5 cos(2 pi i / n): 0 at i = 0 and 1 at i = 4, and y(4)
        ' shows that y is weighted the same way.
        Assert.Equal(0, x(0), 9) : Assert.Equal(1, x(4), 9) : Assert.Equal(2, y(4), 9)
        Assert.Equal(0.5 - 0.5 * Math.Cos(2 * Math.PI * 7 / 8), x(7), 9)
        x = Enumerable.Repeat(1.0, 8).ToArray()
        windHamming(x, y, 8)
        ' Hamming weighs by 0.54 - 0.46 cos(2 pi i / n), which gives 0.08 at i = 0.
        Assert.Equal(0.08, x(0), 9) : Assert.Equal(1, x(4), 9)
        Assert.Equal(0.54 - 0.46 * Math.Cos(2 * Math.PI * 7 / 8), x(7), 9)
    End Sub

    <Fact>
    Public Sub MaxMinReadsOnlyTheFirstN()
        Dim max, min As Double
        ' With n = 3, only 3, -2 and 7 are read, so the 9 in the fourth place is ignored.
        calcMaxMin({3, -2, 7, 9}, 3, max, min)
        Assert.Equal(7, max) : Assert.Equal(-2, min)
    End Sub

    <Fact>
    Public Sub EmptyOrOutOfRangeBoxIsRefusedAndDrawsNothing()
        Using f As Form1 = Shown()
            f.Button1.PerformClick()
            Dim before As Integer = Inked(f.PictureBox2)
            Assert.True(before > 0)
            ' CheckData returns "No error" when every box is valid, and otherwise a message that
            ' names the offending box.
            Assert.Equal("No error", f.CheckData())
            f.TextBox3.Text = ""
            Assert.Contains("TextBox3", f.CheckData())
            f.TextBox3.Text = "1"
            Assert.Contains("TextBox3", f.CheckData())
            f.TextBox3.Text = "6"
            f.TextBox39.Text = "111"
            Assert.Contains("TextBox39", f.CheckData())
            f.TextBox39.Text = "30"
            ' TextBox4 may reach only the top of the spectrum, 2^TextBox3 / 2 = 32 with the defaults.
            f.TextBox4.Text = "40"
            Assert.Contains("TextBox4", f.CheckData())
            ' Both exponents of 2 must be whole: calcFFT never ends on 2^3.5 points a cycle.
            f.TextBox3.Text = "3.5"
            Assert.Contains("TextBox3", f.CheckData())
            f.TextBox3.Text = "6"
            f.TextBox1.Text = "4.5"
            Assert.Contains("TextBox1", f.CheckData())
            ' None of the refusals above redrew pane 2, whose ink count is unchanged.
            Assert.Equal(before, Inked(f.PictureBox2))
            f.TextBox1.Text = "5"
            f.TextBox4.Text = "4"
            ' Four Down keys from 6 stop at 2, not 2 below that.
            For i As Integer = 1 To 4
                Key(f.TextBox3, Keys.Down)
            Next
            Assert.Equal(2, Val(f.TextBox3.Text))
            ' 2^16 / 2 overflows no Short bound; the calculation's own message refuses 16.
            Assert.Contains(Answering(Sub() f.TextBox3.Text = "16"), Function(m) m.Contains("広すぎ"))
        End Using
    End Sub
End Class
