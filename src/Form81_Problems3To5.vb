' Generates three randomized geometry exercises, numbered 3 to 5 through monnum. Each Sub clears
' the g3 picture and the pg canvas, picks random ratios and lengths, and computes vertex pixel
' coordinates. It shifts those coordinates to center the figure, then draws edges, labels and
' points, with hpen given a dashed pattern for hidden lines. Finally it derives the exact answer
' as a fraction reduced by trial division, writing answer strings into mkota and the problem text
' and answer captions into monst.
Imports System.Drawing.Printing
Partial Public Class Form81
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Problem 3: equilateral triangles ABC and DCE of side 250 px share C on baseline BE, F splits
    ''' AB as ftg:fth, and line FE meets AC at G and DC at H; mkota(1) gets HC and mkota(2) gets
    ''' FG:GH.
    ''' </summary>
    Sub Monq13()

        monnum = 3
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3
        Dim xx(10), yy(10), kp(2) As Integer

        hpen.DashPattern = New Single() {5, 5, 5, 5}

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim han As Integer

        ' han takes one of six fixed values and is only forwarded to the two Senatai calls below.
        Select Case rnd.Next(0, 6)
            Case 0
                han = 15
            Case 1
                han = 20
            Case 2
                han = 25
            Case 3
                han = 30
            Case 4
                han = 40
            Case 5
                han = 50
        End Select

        xx(1) = 50
        yy(1) = 500
        xx(2) = 300
        yy(2) = 500
        xx(3) = 550
        yy(3) = 500
        xx(4) = 175
        ' A sits 125·√3 ≈ 216.5 px above the baseline, the height of an equilateral triangle of
        ' side 250; assigning it to an Integer rounds it to 283, and D reuses that height.
        yy(4) = 500 - 125 * Math.Sqrt(3)
        xx(5) = 425
        yy(5) = yy(4)

        '描く範囲　　center
        Dim xmax As Integer = xx(1)
        Dim xmin As Integer = xx(1)
        Dim ymax As Integer = yy(1)
        Dim ymin As Integer = yy(1)
        ' The bounding box is x 50..550 and y 283..500, so cntx = 300 and cnty = 391.5, which
        ' rounds to 392; the shift then moves every y up by 12 and leaves x unchanged, putting the
        ' box center at (300,380).
        For i As Integer = 2 To 5
            If xx(i) > xmax Then xmax = xx(i)
            If xx(i) < xmin Then xmin = xx(i)
            If yy(i) > ymax Then ymax = yy(i)
            If yy(i) < ymin Then ymin = yy(i)
        Next
        Dim cntx As Integer = (xmax + xmin) / 2
        Dim cnty As Integer = (ymax + ymin) / 2
        For i As Integer = 1 To 5
            xx(i) = xx(i) - (cntx - 300)
            yy(i) = yy(i) - (cnty - 380)
        Next
        '描く範囲　　center

        pg.DrawLine(pen2b, xx(1), yy(1), xx(3), yy(3))
        pg.DrawLine(pen2b, xx(1), yy(1), xx(4), yy(4))
        pg.DrawLine(pen2b, xx(2), yy(2), xx(4), yy(4))
        pg.DrawLine(pen2b, xx(5), yy(5), xx(2), yy(2))
        pg.DrawLine(pen2b, xx(5), yy(5), xx(3), yy(3))

        pg.DrawString("A", fntc, Brushes.Black, xx(4) - 20, yy(4) - 40)
        pg.DrawString("B", fntc, Brushes.Black, xx(1) - 20, yy(1))
        pg.DrawString("C", fntc, Brushes.Black, xx(2) - 20, yy(2))
        pg.DrawString("D", fntc, Brushes.Black, xx(5) - 20, yy(5) - 40)
        pg.DrawString("E", fntc, Brushes.Black, xx(3) - 20, yy(3))

        Dim ab, ac, n1 As Integer, ftg, fth As Integer, a1, a2 As Integer
        ' Each case fixes the ratio AF:FB = ftg:fth and makes BC (n1) a random multiple, 1 to 4
        ' times a fixed step.
        Select Case rnd.Next(0, 7)
            Case 0
                ftg = 1
                fth = 3
                n1 = 4 * rnd.Next(1, 5)
            Case 1
                ftg = 1
                fth = 4
                n1 = 5 * rnd.Next(1, 5)
            Case 2
                ftg = 2
                fth = 3
                n1 = 5 * rnd.Next(1, 5)
            Case 3
                ftg = 2
                fth = 5
                n1 = 7 * rnd.Next(1, 5)
            Case 4
                ftg = 3
                fth = 4
                n1 = 7 * rnd.Next(1, 5)
            Case 5
                ftg = 3
                fth = 5
                n1 = 8 * rnd.Next(1, 5)
            Case 6
                ftg = 3
                fth = 7
                n1 = 10 * rnd.Next(1, 5)
        End Select


        Senatai(xx(1), yy(1), xx(2), yy(2), han, 1, n1.ToString, True, 2, True)

        ' F lies ftg/(ftg+fth) of the way from A toward B, which gives AF:FB = ftg:fth on screen.
        xx(6) = xx(4) - ((xx(4) - xx(1)) * ftg) / (ftg + fth)
        yy(6) = yy(4) + ((yy(1) - yy(4)) * ftg) / (ftg + fth)
        ' Kouten is given line F–E together with A–C, and then with D–C; elements 1 and 2 of each
        ' result are used as G and H.
        kp = Kouten(xx(6), yy(6), xx(3), yy(3), xx(4), yy(4), xx(2), yy(2))
        xx(7) = kp(1)
        yy(7) = kp(2)
        kp = Kouten(xx(6), yy(6), xx(3), yy(3), xx(5), yy(5), xx(2), yy(2))
        xx(8) = kp(1)
        yy(8) = kp(2)

        pg.DrawString("F", fntc, Brushes.Black, xx(6) - 25, yy(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, xx(7) - 5, yy(7) - 30)
        pg.DrawString("H", fntc, Brushes.Black, xx(8) - 25, yy(8) - 40)
        pg.DrawLine(pen2b, xx(6), yy(6), xx(3), yy(3))

        Senatai(xx(8), yy(8), xx(2), yy(2), han, 2, "x", False, 2, True)

        ' DC is parallel to AB and EC is half of EB, so triangle EHC is EFB scaled by 1/2 and HC =
        ' n1·fth/(2(ftg+fth)); for example ftg=1, fth=3, n1=8 gives 24/8, reduced to 3.
        ab = n1 * fth
        ac = (ftg + fth) * 2
        a1 = 1
        ' The loop keeps the largest i up to 500 dividing both; since ab is at most 40·7 = 280,
        ' that is the gcd.
        For i As Integer = 1 To 500
            If ab Mod i = 0 And ac Mod i = 0 Then a1 = i
        Next
        ab = ab \ a1
        ac = ac \ a1
        If ac = 1 Then
            mkota(1) = ab.ToString
        Else
            ' A non-integer length is written as "#num/den#", and the next line wraps either form
            ' in "HC=" and "@cm@".
            mkota(1) = "#" + ab.ToString + "/" + ac.ToString + "#"
        End If
        mkota(1) = "HC=" + mkota(1) + "@cm@"

        ' H is the midpoint of FE and G sits at t/(1+t) along it, with t = ftg/(ftg+fth), so FG:GH
        ' = 2·ftg:fth; dividing all three terms by their largest common divisor reduces it, e.g.
        ' ftg=3, fth=4 gives 6:4:10, reduced to 3:2.
        a1 = ftg * 2
        a2 = fth
        Dim n4 As Integer = ftg * 2 + fth
        Dim a3 As Integer = 1
        For i As Integer = 1 To 500
            If a1 Mod i = 0 And a2 Mod i = 0 And n4 Mod i = 0 Then a3 = i
        Next
        a1 = a1 \ a3
        a2 = a2 \ a3
        n4 = n4 \ a3

        mkota(2) = "FG:GH=" + a1.ToString + ":" + a2.ToString
        monst(1) = "　合同な正三角形△ABCと△DCEで，点B,C,Eが一直線上にある。" + "AF:FB=" + ftg.ToString + ":" + fth.ToString + "で，直線FEと辺AC，DCとの交点をG,Hとするとき，HCの長さとFG:GHの比を求めなさい。"

        monst(2) = "HCの長さ"
        monst(3) = "比"


        itist(1) = 0

    End Sub
    Sub Monq14()
        monnum = 4
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3
        Dim x(12), y(12), xs, ys, xh, ys2, a, b, c As Integer

        hpen.DashPattern = New Single() {5, 5, 5, 5}

        Dim sx, sy As Single, hx, oa As Integer
        xs = 300
        ys = 300 + 40

        ys2 = 9

        Dim aa, yh As Integer, b1, b2 As Integer, b3, b4 As Integer
        ' oa first sets the on-screen length of DF (150–170 px); it is later overwritten with the
        ' prism's pixel height aa·oa/10.
        oa = 150 + rnd.Next(0, 21)
        x(1) = xs
        y(1) = ys

        aa = rnd.Next(5, 15)
        hx = 13
        Dim an, c5 As Integer
        an = rnd.Next(1, 5)
        a = 3 * an
        b = 4 * an
        c5 = 5 * an

        ' The height label c = 0.3·an·aa is rounded to an Integer, e.g. an=2, aa=7 gives 4.2 → 4;
        ' the volume uses this rounded c, so the answer matches the label.
        c = 3 * an * aa / 10

        sx = 10 + rnd.Next(0, 15)
        sy = 40 + rnd.Next(0, 5)

        ' F is oa px from D, sx degrees above leftward, and E is 1.17·oa px at sy degrees
        ' up-right, so the base is drawn obliquely.
        b1 = oa * Math.Cos(sx / 180 * Math.PI)
        b2 = oa * Math.Sin(sx / 180 * Math.PI)
        x(2) = xs - b1
        y(2) = ys - b2
        b3 = oa * ys2 / 10 * Math.Cos(sy / 180 * Math.PI) * hx / 10
        b4 = oa * ys2 / 10 * Math.Sin(sy / 180 * Math.PI) * hx / 10
        oa = aa * oa / 10
        x(3) = xs + b3
        y(3) = ys - b4
        x(4) = x(1)
        y(4) = ys - oa
        x(5) = x(2)
        y(5) = y(2) - oa
        x(6) = x(3)
        y(6) = y(3) - oa
        x(7) = x(1)
        y(7) = y(1) - (y(1) - y(4)) * a / (a + b)
        x(8) = x(3)
        y(8) = y(3) - (y(3) - y(6)) * b / (b + c5)
        x(9) = x(2)
        y(9) = y(2) - (y(2) - y(5)) * c5 / (a + c5)
        ' x(2) is the leftmost and x(3) the rightmost point, y(6) the top and y(1) the bottom, so
        ' subtracting their midpoints centers the figure on (300,340).
        xh = x(3) / 2 + x(2) / 2 - xs
        yh = y(1) / 2 + y(6) / 2 - ys
        For i As Integer = 1 To 9
            x(i) = x(i) - xh
            y(i) = y(i) - yh
        Next

        pg.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)
        senho(x(1), y(1), x(3), y(3), 2, b.ToString, 1)
        senho(x(2), y(2), x(1), y(1), 2, a.ToString, 1)
        senho(x(3), y(3), x(6), y(6), 2, c.ToString, 1)
        senho(x(5), y(5), x(6), y(6), 1, c5.ToString, 1)

        rkaku3(x(5), y(5), x(4), y(4), x(6), y(6))
        rkaku3(x(2), y(2), x(1), y(1), x(3), y(3))

        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(4), y(4), x(5), y(5))
        pg.DrawLine(pen2b, x(4), y(4), x(6), y(6))
        pg.DrawLine(pen2b, x(1), y(1), x(4), y(4))
        pg.DrawLine(pen2b, x(2), y(2), x(5), y(5))
        pg.DrawLine(pen2b, x(3), y(3), x(6), y(6))
        pg.DrawLine(pen2b, x(5), y(5), x(6), y(6))
        pg.DrawLine(hpen, x(3), y(3), x(2), y(2))

        pg.DrawLine(pen2b, x(7), y(7), x(8), y(8))
        pg.DrawLine(pen2b, x(7), y(7), x(9), y(9))
        pg.DrawLine(hpen, x(8), y(8), x(9), y(9))
        pg.FillEllipse(Brushes.Black, x(7) - 4, y(7) - 4, 8, 8)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 35, y(7) - 10)
        pg.FillEllipse(Brushes.Black, x(8) - 4, y(8) - 4, 8, 8)
        pg.DrawString("H", fntc, Brushes.Black, x(8) - 35, y(8) - 25)
        pg.FillEllipse(Brushes.Black, x(9) - 4, y(9) - 4, 8, 8)
        pg.DrawString("I", fntc, Brushes.Black, x(9) - 30, y(9) - 22)


        pg.DrawString("A", fntc, Brushes.Black, x(4) - 20, y(4) - 50)
        pg.DrawString("D", fntc, Brushes.Black, x(1) - 20, y(1))
        pg.DrawString("C", fntc, Brushes.Black, x(5) - 35, y(5) - 25)
        pg.DrawString("F", fntc, Brushes.Black, x(2) - 35, y(2) - 25)
        pg.DrawString("B", fntc, Brushes.Black, x(6) + 2, y(6) - 25)
        pg.DrawString("E", fntc, Brushes.Black, x(3) + 2, y(3) - 25)

        ' The volume below GHI is the base area ab/2 times the mean of DG, EH and FI; putting the
        ' three edge fractions over (a+b)(b+c5)(c5+a) gives numerator n1 and denominator d1, and
        ' both are held in Long.
        Dim n1 As Long, d1 As Long
        n1 = a * (b + c5) * (c5 + a)
        n1 = b * (a + b) * (c5 + a) + n1
        n1 = c5 * (a + b) * (b + c5) + n1
        n1 = n1 * a * b * c

        d1 = 6 * (a + b) * (b + c5) * (c5 + a)
        Dim a1 As Integer
        a1 = 1
        ' Each pass divides by the largest common divisor up to 500, which can be smaller than the
        ' gcd, so the pass is repeated; e.g. an=1, aa=10 (a=3, b=4, c5=5, c=3) gives 27180/3024,
        ' divided by 36 to 755/84.
        For j As Integer = 1 To 500
            If n1 Mod j = 0 And d1 Mod j = 0 Then a1 = j
        Next

        n1 = n1 \ a1
        d1 = d1 \ a1


        a1 = 1
        For j As Integer = 1 To 500
            If n1 Mod j = 0 And d1 Mod j = 0 Then a1 = j
        Next

        n1 = n1 \ a1
        d1 = d1 \ a1
        a1 = 1
        For j As Integer = 1 To 500
            If n1 Mod j = 0 And d1 Mod j = 0 Then a1 = j
        Next
        n1 = n1 \ a1
        d1 = d1 \ a1


        If d1 = 1 Then
            mkota(1) = n1.ToString + "@cm@~"

        Else
            mkota(1) = "#" + n1.ToString + "/" + d1.ToString + "#@cm@~"
        End If
        ' Only one answer is asked for here, so monst(3) is left empty and mkota(2) is not set.
        monst(1) = "　辺AD,BE,CF上に点G,H,Iをとり，FG+GB,DH+HC,EI+IAがそれぞれ" + _
            "最小値になったとき，面GHIで切り取った三角柱の下の部分の体積を求めなさい。"
        monst(2) = "体積"
        monst(3) = ""
    End Sub
    Sub Monq15()
        monnum = 5
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3
        hpen.DashPattern = New Single() {5, 5, 5, 5}
        Dim x(13), y(13), maxx, minx, maxy, miny, cx, cy As Integer, i, j, an, an2, an3, an4, s(2) As Integer
        Dim a1, a2, a3, a4, an6 As Integer
        Dim csp As Integer
        Do
            ' csp is 10, 15 or 20 px per unit; the pixel edge lengths are later divided by it to
            ' give the labels.
            csp = rnd.Next(2, 5) * 5

            Select Case rnd.Next(0, 5)
                Case 0
                    a1 = 2
                    a2 = 3
                Case 1
                    a1 = 1
                    a2 = 2
                Case 2
                    a1 = 4
                    a2 = 5
                Case 3
                    a1 = 3
                    a2 = 2
                Case 4
                    a1 = 1
                    a2 = 3
            End Select

            Select Case rnd.Next(0, 5)
                Case 0
                    a3 = 2
                    a4 = 9
                Case 1
                    a3 = 1
                    a4 = 4
                Case 2
                    a3 = 2
                    a4 = 7
                Case 3
                    a3 = 2
                    a4 = 3
                Case 4
                    a3 = 1
                    a4 = 3
            End Select

            x(1) = 0
            y(1) = 100
            ' The draw repeats until BC (an2 px) exceeds AB (an px) by more than 50.
            Do
                an = rnd.Next(160, 220)
                x(2) = an
                y(2) = x(2) * 2 / 3
                an2 = rnd.Next(200, 250)
            Loop While an2 <= an + 50
            x(3) = x(2) + an2
            ' C is B moved an2 px right and x(3)/5 px up; D completes parallelogram ABCD, and E–H
            ' are A–D moved down an3 px.
            y(3) = y(2) - x(3) * 1 / 5
            x(4) = x(3) - (x(2) - x(1))
            y(4) = y(3) - (y(2) - y(1))
            an3 = rnd.Next(200, 280)

            x(5) = x(1)
            y(5) = y(1) + an3
            x(6) = x(2)
            y(6) = y(2) + an3
            x(7) = x(3)
            y(7) = y(3) + an3
            x(8) = x(4)
            y(8) = y(4) + an3

            x(9) = x(5) + (x(8) - x(5)) * a1 / (a1 + a2)
            y(9) = y(5) - (y(5) - y(8)) * a1 / (a1 + a2)

            ' Kouten is given lines A–H and I–D, and its result becomes J; A–F with B–K gives L in
            ' the same way.
            s = Kouten(x(1), y(1), x(8), y(8), x(9), y(9), x(4), y(4))
            x(10) = s(1)
            y(10) = s(2)
            x(11) = x(5) + (x(6) - x(5)) * a3 / (a3 + a4)
            y(11) = y(5) + (y(6) - y(5)) * a3 / (a3 + a4)

            s = Kouten(x(1), y(1), x(6), y(6), x(2), y(2), x(11), y(11))
            x(12) = s(1)
            y(12) = s(2)
            x(13) = x(1)
            y(13) = y(1) + an3 / 2
            ' Integer "/" rounds to nearest, e.g. an=200 with csp=15 gives 13; from here on an,
            ' an2 and an3 are the labels GH, FG and CG, and the volume uses these rounded values.
            an = an / csp
            an2 = an2 / csp
            an3 = an3 / csp

            maxx = x(1)
            minx = y(1)
            maxy = x(1)
            miny = y(1)
            For i = 2 To 13
                If x(i) > maxx Then maxx = x(i)
                If y(i) > maxy Then maxy = y(i)
                If x(i) < minx Then minx = x(i)
                If y(i) < miny Then miny = y(i)
            Next
            ' The extremes are used to move the figure's midpoint to about (300,300), and the next
            ' loop adds a further −10 in x and +40 in y.
            cx = (maxx + minx) / 2 - 300
            cy = (maxy + miny) / 2 - 300
            For i = 1 To 13
                x(i) = x(i) - cx - 10
                y(i) = y(i) - cy + 40
            Next

            pg.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)

            senho(x(6), y(6), x(7), y(7), 2, an2.ToString, 1)
            senho(x(8), y(8), x(7), y(7), 1, an.ToString, 1)
            senho(x(3), y(3), x(7), y(7), 1, an3.ToString, 1)

            pg.DrawLine(pen1b, x(1), y(1), x(2), y(2))
            pg.DrawLine(pen1b, x(1), y(1), x(4), y(4))
            pg.DrawLine(pen1b, x(3), y(3), x(4), y(4))
            pg.DrawLine(pen1b, x(3), y(3), x(2), y(2))
            pg.DrawLine(pen1b, x(1), y(1), x(5), y(5))
            pg.DrawLine(pen1b, x(2), y(2), x(6), y(6))
            pg.DrawLine(pen1b, x(3), y(3), x(7), y(7))
            pg.DrawLine(pen1b, x(5), y(5), x(6), y(6))
            pg.DrawLine(pen1b, x(6), y(6), x(7), y(7))

            pg.DrawLine(hpen, x(4), y(4), x(8), y(8))
            pg.DrawLine(hpen, x(7), y(7), x(8), y(8))
            pg.DrawLine(hpen, x(5), y(5), x(8), y(8))
            pg.DrawLine(hpen, x(1), y(1), x(8), y(8))

            pg.DrawLine(hpen, x(4), y(4), x(9), y(9))
            pg.FillEllipse(Brushes.Black, x(9) - 4, y(9) - 4, 8, 8)
            pg.FillEllipse(Brushes.Black, x(10) - 4, y(10) - 4, 8, 8)
            pg.DrawLine(pen1b, x(1), y(1), x(6), y(6))

            pg.DrawLine(pen1b, x(2), y(2), x(11), y(11))
            pg.FillEllipse(Brushes.Black, x(11) - 4, y(11) - 4, 8, 8)
            pg.FillEllipse(Brushes.Black, x(12) - 4, y(12) - 4, 8, 8)
            pg.FillEllipse(Brushes.Black, x(13) - 4, y(13) - 4, 8, 8)

            pg.DrawLine(pen2b, x(1), y(1), x(13), y(13))
            pg.DrawLine(pen2b, x(12), y(12), x(13), y(13))
            pg.DrawLine(pen2b, x(10), y(10), x(12), y(12))
            pg.DrawLine(hpen, x(10), y(10), x(13), y(13))
            pg.DrawLine(pen2b, x(1), y(1), x(10), y(10))
            pg.DrawLine(pen2b, x(1), y(1), x(12), y(12))

            pg.DrawString("A", fntc, Brushes.Black, x(1) - 20, y(1) - 35)
            pg.DrawString("B", fntc, Brushes.Black, x(2) - 18, y(2) - 35)
            pg.DrawString("C", fntc, Brushes.Black, x(3) - 20, y(3) - 35)
            pg.DrawString("D", fntc, Brushes.Black, x(4) - 20, y(4) - 35)
            pg.DrawString("E", fntc, Brushes.Black, x(5) - 20, y(5))
            pg.DrawString("F", fntc, Brushes.Black, x(6) - 18, y(6))
            pg.DrawString("G", fntc, Brushes.Black, x(7) - 20, y(7))
            pg.DrawString("H", fntc, Brushes.Black, x(8) - 20, y(8))
            pg.DrawString("I", fntc, Brushes.Black, x(9) + 2, y(9) - 20)
            pg.DrawString("J", fntc, Brushes.Black, x(10) + 2, y(10) - 20)
            pg.DrawString("K", fntc, Brushes.Black, x(11) - 20, y(11))
            pg.DrawString("L", fntc, Brushes.Black, x(12) - 20, y(12))
            pg.DrawString("M", fntc, Brushes.Black, x(13) - 40, y(13) - 20)

            ' Triangles AJD and HJI are similar with AD:HI = (a1+a2):a2, so AJ/AH =
            ' (a1+a2)/(a1+2a2); likewise AL/AF = (a3+a4)/(a3+2a4), and AM/AE = 1/2; scaling the
            ' volume of A-EFH, GH·FG·CG/6, by these three ratios gives an4/an6.
            an4 = an * an2 * an3 * (a1 + a2) * (a3 + a4)

            an6 = 12 * (a1 + 2 * a2) * (a3 + 2 * a4)
            Dim b8 As Integer
            b8 = 1
            ' Two passes of the largest common divisor up to 200; e.g. a1:a2 = 1:2, a3:a4 = 1:3,
            ' an=9, an2=12, an3=12 gives 15552/420, divided by 12 to 1296/35, which is accepted
            ' because 1296 is below 10000.
            For j = 1 To 200
                If an4 Mod j = 0 And an6 Mod j = 0 Then b8 = j
            Next
            an4 = an4 \ b8
            an6 = an6 \ b8
            b8 = 1
            For j = 1 To 200
                If an4 Mod j = 0 And an6 Mod j = 0 Then b8 = j
            Next
            an4 = an4 \ b8
            an6 = an6 \ b8

        Loop While an4 >= 10000

        If an6 = 1 Then
            mkota(1) = an4.ToString + "@cm@~"
        Else
            mkota(1) = "#" + an4.ToString + "/" + an6.ToString + "#@cm@~"
        End If

        monst(1) = "　直方体の辺EH上にEI:IH=" + a1.ToString + ":" + a2.ToString + "となる点I，" + _
                    "辺EF上にEK:KF=" + a3.ToString + ":" + a4.ToString + "となる点K，辺AEの中点に" + _
                    "点Ｍがある。このとき，三角錐A-MLJの体積を求めなさい。"

        monst(2) = "体積"
        monst(3) = ""
        itist(1) = 0

    End Sub

End Class
