Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.ApplicationServices
Imports 相似計算印刷
Imports 相似計算印刷.My

Public Class MenuTests
    Implements IDisposable

    Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Sub StartOpensMenuAtTopLeft()
        ' The application is built but not run; the protected OnCreateMainForm and MainForm are
        ' reached by reflection, so the startup form is checked without a message loop.
        Dim app As New MyApplication()
        Dim t = GetType(WindowsFormsApplicationBase)
        t.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim menu As Form = t.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
        Assert.IsType(Of Form1)(menu)
        menu.Show()
        ' Once shown, the menu must sit at the screen's top-left corner.
        Assert.Equal(Point.Empty, menu.Location)
    End Sub

    <Fact>
    Sub MenuButtonsOpenPages()
        Dim menu = MyProject.Forms.Form1
        menu.Show()
        ' last(k) is the type name of the k-th most recently opened form, since OpenForms keeps
        ' opening order.
        Dim last = Function(k As Integer) Application.OpenForms(Application.OpenForms.Count - k).GetType().Name
        ' Button i opens Form i1, e.g. Button3 opens Form31.
        For i = 1 To 8
            DirectCast(menu.Controls("Button" & i), Button).PerformClick()
            Assert.Equal("Form" & i & "1", last(1))
        Next
        menu.Button9.PerformClick()
        ' last(i) = "Form" & i & "4" means Button9 opens the eight display pages from Form84 down
        ' to Form14, leaving Form14 newest.
        For i = 1 To 8
            Assert.Equal("Form" & i & "4", last(i))
        Next
        menu.Button10.PerformClick()
        Assert.Equal("Form85", last(1))
    End Sub

    <Fact>
    Sub ProblemButtonsFillSixSlotsWithDifferentAnswers()
        Dim f = MyProject.Forms.Form81
        f.Show()
        Dim kc() As Bitmap = {f.kotacan1, f.kotacan2, f.kotacan3, f.kotacan4, f.kotacan5, f.kotacan6}
        For n = 1 To 6
            ' Button n fills all six slots with type n and sets monnum to n.
            DirectCast(f.Controls("Button" & n), Button).PerformClick()
            Assert.Equal(n, f.monnum)
            ' Indices 1 to 6 hold the first answer of each slot; all six must be non-empty and
            ' distinct.
            Assert.Equal(6, f.monkotas.Skip(1).Take(6).Where(Function(s) s <> "").Distinct().Count())
            For i = 1 To 6
                Assert.Equal(n, Syurui(f.mondai(i)))
                ' Each slot canvas must carry ink inside its 600 x 600 area.
                Assert.True(Kuro(kc(i - 1), New Rectangle(0, 0, 600, 600)))
            Next
            ' The prism's G is drawn on edge AD.
            If n = 4 Then Assert.StartsWith("　辺AD,BE,CF上に点G", f.mondai(1))
            ' The preview holds the sixth problem: its question, and its figure below the text.
            Assert.Equal(f.mondai(6), f.monst(1))
            ' Rows 250 to 595 are sampled every 5 pixels against slot 6's canvas, the part below
            ' the question text.
            Dim preview As Bitmap = f.PictureBox1.Image
            For y = 250 To 599 Step 5
                For x = 0 To 599 Step 5
                    Assert.Equal(kc(5).GetPixel(x, y), preview.GetPixel(x, y))
                Next
            Next
        Next
    End Sub

    <Fact>
    Sub AnswerButtonShowsOneOrTwoAnswers()
        Dim f = MyProject.Forms.Form81
        f.Show()
        f.Button2.PerformClick()
        ' panel is the same bitmap Button7 draws on, so later checks read the redrawn image.
        Dim panel As Bitmap = f.PictureBox3.Image
        Assert.False(Kuro(panel, New Rectangle(0, 0, 230, 600)))
        f.Button7.PerformClick()
        ' Bands at y 60 and 160 are where the two answers are written; a type 2 problem fills
        ' both.
        Assert.True(Kuro(panel, New Rectangle(0, 60, 230, 40)))
        Assert.True(Kuro(panel, New Rectangle(0, 160, 230, 40)))

        f.Button1.PerformClick()
        f.Button7.PerformClick()
        Assert.True(Kuro(panel, New Rectangle(0, 60, 230, 40)))
        ' A type 1 problem has one answer, so everything from y 120 down stays white.
        Assert.False(Kuro(panel, New Rectangle(0, 120, 230, 480)))
    End Sub

    <Fact>
    Sub KoutenAndTktenGiveTheirPoints()
        Dim f = MyProject.Forms.Form81
        ' The diagonals of the square with corners (0, 0) and (2, 2) cross at (1, 1), returned in
        ' elements 1 and 2 after a 0.
        Assert.Equal({0, 1, 1}, f.Kouten(0, 0, 2, 2, 0, 2, 2, 0))
        ' x = 30 meets the line through (0, 15) and (60, 75), slope 1, at y = 15 + 30 = 45.
        Assert.Equal({0, 30, 45}, f.Kouten(30, 0, 30, 100, 0, 15, 60, 75))
        ' Parallel lines have no intersection.
        Assert.Equal({0, 0, 0}, f.Kouten(0, 0, 2, 0, 0, 1, 2, 1))
        ' The foot of the perpendicular on a vertical line.
        Assert.Equal({0, 0, 3}, f.Tkten(0, 0, 0, 10, 5, 3))
    End Sub

    <Fact>
    Sub LenBCountsShiftJisBytes()
        ' Each ASCII character is one Shift JIS byte and each kanji two.
        Assert.Equal(2, Form81.LenB("a1"))
        Assert.Equal(4, Form81.LenB("相似"))
    End Sub

    <Fact>
    Sub RatioAnswersFollowTheGeometry()
        Dim f = MyProject.Forms.Form81
        For k = 1 To 3
            f.mon2()
            For n = 1 To 6
                Dim m = Regex.Match(f.mondai(n), "AF:FB=(\d+):(\d+)").Groups
                ' The answer FG:GH:HE = a:b:c must satisfy a/b = 2af/fb and c/b = (2af + fb)/fb;
                ' af = fb = 1 gives 2:1:3.
                Dim r = Regex.Match(f.monkotas(n + 10), "^FG:GH:HE=(\d+):(\d+):(\d+)$").Groups
                Dim af = CInt(m(1).Value), fb = CInt(m(2).Value)
                Dim a = CInt(r(1).Value), b = CInt(r(2).Value), c = CInt(r(3).Value)
                Assert.Equal(2 * af * b, fb * a)
                Assert.Equal((2 * af + fb) * b, fb * c)
                ' The three terms must share no common factor.
                Assert.Equal(1, Gcd(Gcd(a, b), c))
            Next
            f.mon3()
            For n = 1 To 6
                Dim m = Regex.Match(f.mondai(n), "AF:FB=(\d+):(\d+)").Groups
                ' For mon3, a/b = 2af/fb; af = 1, fb = 3 gives 2:3.
                Dim r = Regex.Match(f.monkotas(n + 10), "^FG:GH=(\d+):(\d+)$").Groups
                Dim a = CInt(r(1).Value), b = CInt(r(2).Value)
                Assert.Equal(2 * CInt(m(1).Value) * b, CInt(m(2).Value) * a)
                Assert.Equal(1, Gcd(a, b))
            Next
        Next
    End Sub

    <Fact>
    Sub FractionsAreInLowestTerms()
        Dim f = MyProject.Forms.Form81
        For Each mon In New Action() {AddressOf f.mon1, AddressOf f.mon2, AddressOf f.mon3, AddressOf f.mon4, AddressOf f.mon5, AddressOf f.mon6}
            mon()
            ' Answers at indices 1 to 16 are checked; If covers entries that are Nothing, and
            ' every #p/q# must be reduced with a denominator other than 1.
            For Each kotae In f.monkotas.Skip(1).Take(16)
                For Each m As Match In Regex.Matches(If(kotae, ""), "#(\d+)/(\d+)#")
                    Assert.NotEqual("1", m.Groups(2).Value)
                    Assert.Equal(1, Gcd(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value)))
                Next
            Next
        Next
    End Sub
End Class
