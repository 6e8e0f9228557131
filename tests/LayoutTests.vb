Imports 相似計算印刷.My

Public Class LayoutTests
    Implements IDisposable

    Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ' The pixels of bmp that act changes.
    Function Kawari(bmp As Bitmap, act As Action) As Point()
        Dim mae = Pixels(bmp)
        act()
        Dim ato = Pixels(bmp)
        Return Enumerable.Range(0, mae.Length).Where(Function(i) mae(i) <> ato(i)).Select(Function(i) New Point(i Mod bmp.Width, i \ bmp.Width)).ToArray()
    End Function

    ' pic after act, drawn on white.
    Function Kaku(f As 相似計算印刷.Form81, act As Action) As Integer()
        Using gp = Graphics.FromImage(f.pic)
            gp.Clear(Color.White)
        End Using
        act()
        Return Pixels(f.pic)
    End Function

    <Fact>
    Sub MarkedUpTextStaysWhereItStarts()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button1.PerformClick()
        ' The arc of a ¢..¢ group lies over its text, right of the start x.
        Assert.True(Kawari(f.PictureBox1.Image, Sub() f.gyou2(1000, 500, "¢12¢", 20)).Min(Function(p) p.X) > 900)
        Assert.True(Kawari(f.PictureBox3.Image, Sub() f.gyou23(300, 300, "¢12¢", 18)).Min(Function(p) p.X) > 250)
        ' A root that opens a numerator shorter than its denominator gets its overline.
        Dim root = Kawari(f.PictureBox1.Image, Sub() f.gyou2(1000, 400, "#√3/123#", 20))
        For x = 1046 To 1054
            Assert.Contains(New Point(x, 401), root)
        Next
    End Sub

    <Fact>
    Sub LabelUnitFollowsTheFractionBar()
        Dim f = MyProject.Forms.Form81
        Dim senatai As Action(Of String) = Sub(sh) f.Senatai(100, 300, 500, 300, 1, 1, sh, True, 2, True)
        Dim senatailong As Action(Of String) = Sub(sh) f.Senatailong(100, 300, 500, 300, 1, 1, sh, True, 2, True)
        For Each sen In {senatai, senatailong}
            ' The two labels differ only in their digits: "cm" stands at the same place.
            Dim nagai = Kaku(f, Sub() sen("#12/5#")), mizikai = Kaku(f, Sub() sen("#5/12#"))
            Dim x = Enumerable.Range(0, nagai.Length).Where(Function(i) nagai(i) <> mizikai(i)).Select(Function(i) i Mod 600)
            Assert.True(x.Max() - x.Min() < 45)
        Next
        ' write False draws nothing, the unit included.
        Assert.True(Kaku(f, Sub() f.Senatailong(100, 300, 500, 300, 1, 1, "5", True, 0, False)).All(Function(p) p = Color.White.ToArgb()))
    End Sub
End Class
