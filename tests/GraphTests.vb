Imports 波形とFFT

Public Class GraphTests
    <Fact>
    Public Sub SineTraceLandsAtItsPeakThenClearWipesItAndFlatWaveDraws()
        Using f As Form1 = Shown()
            Dim pic As PictureBox = f.PictureBox1
            Dim x(63) As Double
            For i As Integer = 0 To 63
                x(i) = Math.Sin(2 * Math.PI * i / 64)
            Next
            ' One full sine cycle in 64 samples is drawn in magenta, which puts its maximum at
            ' sample 16.
            f.DrawData(pic, x, 0, 64, 64, Color.Magenta, 1, -1, "")
            ' The peak, sample 16 at 1, sits at the top margin, 20 px in.
            Dim px As Integer = CInt(20 + 16 * (pic.Width - 40) / 63), bmp As Bitmap = CType(pic.Image, Bitmap)
            Dim hit As Boolean = False
            ' Searching the 3 by 3 block around the expected pixel allows for rounding in the
            ' pixel mapping and for the line width.
            For dx As Integer = -1 To 1
                For dy As Integer = -1 To 1
                    If bmp.GetPixel(px + dx, 20 + dy).ToArgb() = Color.Magenta.ToArgb() Then hit = True
                Next
            Next
            Assert.True(hit)
            f.DrawDataCLEAR(pic, Color.White)
            ' After DrawDataCLEAR, no magenta pixel is left anywhere in the pane's bitmap.
            Assert.Equal(0, Count(pic, Color.Magenta))
            ' An all-zero wave has its maximum equal to its minimum, yet it must still leave
            ' magenta pixels.
            f.DrawData(pic, New Double(63) {}, 0, 64, 64, Color.Magenta, 0, 0, "")
            Assert.True(Count(pic, Color.Magenta) > 0)
            ' A flat spectrum (an Ext. wave that is all zero) draws too.
            f.DrawFFT(pic, New Double(63) {}, 64, 16, Color.Magenta, "BAR", "LIN", 0, 0, "")
        End Using
    End Sub
End Class
