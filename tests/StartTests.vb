Imports 波形とFFT

Public Class StartTests
    <Fact>
    Public Sub WindowOpensWithCaptionAndEmptyPanes()
        Using f As Form1 = Shown()
            Assert.EndsWith("(C)Example Signal Works", f.Text)
            ' Every pane starts with no non-white pixels; Inked is also zero for a pane that has
            ' no image yet.
            For Each pic As PictureBox In {f.PictureBox1, f.PictureBox2, f.PictureBox3, f.PictureBox4}
                Assert.Equal(0, Inked(pic))
            Next
        End Using
    End Sub
End Class
