Imports 相似計算印刷.My

Public Class SheetTests
    Implements IDisposable

    Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Sub PrintSixPrintsQuestionAndAnswerSheets()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button2.PerformClick()
        ' Button8 must print exactly two PDFs: the question sheet and the answer sheet.
        Assert.Equal(2, Printed(Sub() f.Button8.PerformClick()))
        Dim q As Bitmap = MyProject.Forms.Form82.PictureBox1.Image
        Dim a As Bitmap = MyProject.Forms.Form83.PictureBox1.Image
        For n = 1 To 6
            Dim c = Cell(n)
            Assert.True(Kuro(q, New Rectangle(c.X, c.Y + 250, 600, 350)))
            ' Answer text starts at x 60 and y 60 or 160 within each cell, matching kumihan's
            ' gyou23 calls; type 2 fills both lines.
            Assert.True(Kuro(a, New Rectangle(c.X + 60, c.Y + 60, 500, 40)))
            Assert.True(Kuro(a, New Rectangle(c.X + 60, c.Y + 160, 500, 40)))
        Next
    End Sub

    <Fact>
    Sub ComposingKeepsThePreviewAndFollowsBold()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button1.PerformClick()
        f.Button7.PerformClick()
        Dim preview = Pixels(f.PictureBox1.Image), panel = Pixels(f.PictureBox3.Image)
        ' kumihan is called directly, so the preview and the answer panel must survive the
        ' temporary switch of g and g3.
        Dim bold = Pixels(f.kumihan(False))
        f.RadioButton2.Checked = True
        Dim thin = Pixels(f.kumihan(False))
        ' Switching to RadioButton2 changes the font kumihan writes in, so the two sheets differ.
        Assert.False(bold.SequenceEqual(thin))
        Assert.True(preview.SequenceEqual(Pixels(f.PictureBox1.Image)))
        Assert.True(panel.SequenceEqual(Pixels(f.PictureBox3.Image)))
    End Sub

    <Fact>
    Sub ClosingForm81ClosesTheSheets()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button3.PerformClick()
        Printed(Sub() f.Button8.PerformClick())
        Dim q = MyProject.Forms.Form82, a = MyProject.Forms.Form83
        Assert.True(q.Visible And a.Visible)
        f.Close()
        ' Closing Form81 must dispose both open sheet windows.
        Assert.True(q.IsDisposed And a.IsDisposed)
    End Sub
End Class
