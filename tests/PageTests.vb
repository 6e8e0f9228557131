Imports 相似計算印刷.My

Public Class PageTests
    Implements IDisposable

    Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Sub ShowPageHoldsOneProblemOfEachTypeAndKeepsTheSet()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button3.PerformClick()
        ' ToArray copies the set before Form84 opens, so the later Equal compares contents rather
        ' than one array with itself.
        Dim mondai = f.mondai.ToArray(), preview = Pixels(f.PictureBox1.Image)
        ' Button11 opens Form84, whose own Form81 holds one problem per type, each with ink in the
        ' lower 350 rows of its cell.
        f.Button11.PerformClick()
        Dim page = MyProject.Forms.Form84
        For n = 1 To 6
            Assert.Equal(n, Syurui(page.f81.mondai(n)))
            Assert.True(Kuro(page.PictureBox1.Image, New Rectangle(Cell(n).X, Cell(n).Y + 250, 600, 350)))
        Next
        ' Form81's questions, monnum 3 and preview must all be as they were.
        Assert.Equal(mondai, f.mondai)
        Assert.Equal(3, f.monnum)
        Assert.True(preview.SequenceEqual(Pixels(f.PictureBox1.Image)))
    End Sub

    <Fact>
    Sub SelectPrintFillsTheTickedTypesInTurn()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button1.PerformClick()
        Dim page = MyProject.Forms.Form85
        page.Show()
        page.CheckBox2.Checked = True
        page.CheckBox5.Checked = True
        ' Ticking types 2 and 5 must print two PDFs and fill the slots by (now - 1) Mod 2 as 2, 5,
        ' 2, 5, 2, 5.
        Assert.Equal(2, Printed(Sub() page.Button1.PerformClick()))
        Assert.Equal({2, 5, 2, 5, 2, 5}, Enumerable.Range(1, 6).Select(Function(n) Syurui(f.mondai(n))))
        ' monnum keeps the 1 set by Button1.
        Assert.Equal(1, f.monnum)
        Assert.True(MyProject.Forms.Form82.Visible And MyProject.Forms.Form83.Visible)
    End Sub
End Class
