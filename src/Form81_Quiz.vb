' Generates and lays out sets of six randomly built math problems: mon1 to mon6 each call one
' generator (Monq11 to Monq16) repeatedly, keeping only answers not already in the set. Each run
' stores question text, answer labels and answers in the shared arrays mondai and monkotas, copies
' each problem's figure onto its own graphics gc1 to gc6, and previews the last one in
' PictureBox1. Generators pass results back only through shared state: the figure drawn via pg,
' the texts in monst(1..3) and the answers in mkota(1..2). monnum records which set was built, so
' Button8 can rebuild it and Button7 can show the latest answer in PictureBox3.
Option Strict Off
Option Explicit On
Partial Public Class Form81
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one problem: a hemisphere of radius r(4) with two or three hemispherical holes of
    ''' radii r(1), r(2) or r(3) cut into its top, asking for the remaining volume. It draws the
    ''' figure on pg, writes the question into monst and writes the exact answer, as a multiple of
    ''' π, into mkota(1).
    ''' </summary>
    Public Sub Monq16()
        monnum = 6

        ' Blanks the answer panel so an answer from an earlier problem is not left showing beside
        ' a new figure.
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3

        Dim br As Drawing2D.LinearGradientBrush
        ' One vertical white-to-gray gradient spans the whole drawing area and is reused to shade
        ' every hole's top face; it is disposed once, after the Select Case.
        br = New Drawing2D.LinearGradientBrush(pg.VisibleClipBounds, Color.White, Color.LightGray, Drawing2D.LinearGradientMode.Vertical)

        ' Dashes the pen used for the radius lines drawn from each centre.
        hpen.DashPattern = New Single() {5, 5, 5, 5}

        ' Points come in pairs, a centre followed by the far end of its radius line: 1 and 2 for
        ' the outer hemisphere (radius line runs left), 3 and 4 for the largest hole, 5 and 6 for
        ' the smallest, 7 and 8 for the middle one.
        Dim x(8), y(8) As Integer
        x(1) = 300 : y(1) = 300
        x(2) = 100 : y(2) = 300
        x(3) = 400 : y(3) = 300
        x(4) = 500 : y(4) = 300
        x(5) = 300 : y(5) = 230
        x(6) = 350 : y(6) = 230
        x(7) = 225 : y(7) = 340
        x(8) = 300 : y(8) = 340

        Dim rr As Integer

        Dim r(4) As Integer
        ' Next's upper bound is exclusive, so rr is 1, 2 or 3, and the radii always keep the ratio
        ' 1:2:4:8; rr = 2 gives 2, 4, 8 and 16 cm.
        rr = rnd.Next(1, 4)
        r(1) = 1 * rr
        r(2) = r(1) * 2
        r(3) = r(1) * 4
        r(4) = r(1) * 8

        pg.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)

        ' GDI+ measures arc angles clockwise from the positive x axis and y grows downward, so a
        ' sweep from 0 to 180 draws the lower half circle as the bowl. The full 400 by 200 ellipse
        ' drawn after it is the flat top face.
        pg.DrawArc(pen2b, x(1) - 200, y(1) - 200, 400, 400, 0, 180)
        pg.FillEllipse(Brushes.Black, x(1) - 4, y(1) - 4, 8, 8)
        pg.DrawArc(pen2b, x(1) - 200, y(1) - 100, 400, 200, 0, 360)
        pg.DrawLine(hpen, x(1), y(1), x(2), y(2))
        ' Labels the outer radius line with r(4), the only radius shown for the outer hemisphere.
        Senatai(x(2), y(2), x(1), y(1), 1, 2, r(4).ToString, True, 2, True)

        Dim ans As Integer
        Dim w3 As Integer
        Dim now As String = ""
        ' w3 ranges over 0 to 5 and cases 0, 1 and 2 share one branch, so the three-hole problem
        ' comes up half the time and each two-hole variant one time in six.
        w3 = rnd.Next(0, 6)
        Select Case w3
            Case 0, 1, 2
                ' Each hole is a shaded ellipse with a centre dot, an outline and a labelled
                ' radius line. The largest is 200 by 100 pixels on the right, the smallest 100 by
                ' 50 at the top, and the middle one 150 by 75 at the lower left.
                pg.FillEllipse(br, x(3) - 100, y(3) - 50, 200, 100)
                pg.FillEllipse(Brushes.Black, x(3) - 4, y(3) - 4, 8, 8)
                pg.DrawArc(pen2b, x(3) - 100, y(3) - 50, 200, 100, 0, 360)
                pg.DrawLine(hpen, x(3), y(3), x(4), y(4))
                Senatai(x(3), y(3), x(4), y(4), 1, 2, r(3).ToString, True, 2, True)

                pg.FillEllipse(br, x(5) - 50, y(5) - 25, 100, 50)
                pg.FillEllipse(Brushes.Black, x(5) - 4, y(5) - 4, 8, 8)
                pg.DrawArc(pen2b, x(5) - 50, y(5) - 25, 100, 50, 0, 360)
                pg.DrawLine(hpen, x(5), y(5), x(6), y(6))
                Senatai(x(5), y(5), x(6), y(6), 1, 1, r(1).ToString, True, 2, True)

                pg.FillEllipse(br, x(7) - 75, y(7) - 37, 150, 75)
                pg.FillEllipse(Brushes.Black, x(7) - 4, y(7) - 4, 8, 8)
                pg.DrawArc(pen2b, x(7) - 75, y(7) - 37, 150, 75, 0, 360)
                pg.DrawLine(hpen, x(7), y(7), x(8), y(8))
                Senatai(x(7), y(7), x(8), y(8), 1, 1, r(2).ToString, True, 2, True)

                ' Hemisphere volume is 2/3·π·R³, and every radius is a multiple of r(1): 8, 4, 1
                ' and 2 times it. The remaining volume is therefore 2·(8³ − 4³ − 1³ −
                ' 2³)·r(1)³/3·π, and 512 − 64 − 1 − 8 = 439. With rr = 1, ans = 878.
                ans = r(1) * r(1) * r(1) * 439 * 2
                ' Whole-number results are written as a plain multiple of π; otherwise ans stays
                ' over 3 in the '#…/3#' form. With rr = 3, ans = 27·878 = 23706, which divides to
                ' 7902. With rr = 1, 878 leaves remainder 2, so it becomes '#878/3#'.
                If ans Mod 3 = 0 Then
                    mkota(1) = (ans / 3).ToString & "π@cm@~"
                Else
                    mkota(1) = "#" & ans.ToString & "/3#π@cm@~"
                End If

                ' Lists the hole radii in the order they are inserted into the question text.
                now = "半径" & r(1).ToString & "@cm@," & r(2).ToString & "@cm@," & r(3).ToString & "@cm@"

            Case 3
                pg.FillEllipse(br, x(3) - 100, y(3) - 50, 200, 100)
                pg.FillEllipse(Brushes.Black, x(3) - 4, y(3) - 4, 8, 8)
                pg.DrawArc(pen2b, x(3) - 100, y(3) - 50, 200, 100, 0, 360)
                pg.DrawLine(hpen, x(3), y(3), x(4), y(4))
                Senatai(x(3), y(3), x(4), y(4), 1, 2, r(3).ToString, True, 2, True)

                pg.FillEllipse(br, x(5) - 50, y(5) - 25, 100, 50)
                pg.FillEllipse(Brushes.Black, x(5) - 4, y(5) - 4, 8, 8)
                pg.DrawArc(pen2b, x(5) - 50, y(5) - 25, 100, 50, 0, 360)
                pg.DrawLine(hpen, x(5), y(5), x(6), y(6))
                Senatai(x(5), y(5), x(6), y(6), 1, 1, r(1).ToString, True, 2, True)

                ' Holes of radius r(3) and r(1) only: 512 − 64 − 1 = 447.
                ans = r(1) * r(1) * r(1) * 447 * 2
                If ans Mod 3 = 0 Then
                    mkota(1) = (ans / 3).ToString & "π@cm@~"
                Else
                    mkota(1) = "#" & ans.ToString & "/3#π@cm@~"
                End If
                ' Only the two drawn holes are listed, matching the 447 used above.
                now = "半径" & r(1).ToString & "@cm@," & r(3).ToString & "@cm@"
            Case 4
                pg.FillEllipse(br, x(3) - 100, y(3) - 50, 200, 100)
                pg.FillEllipse(Brushes.Black, x(3) - 4, y(3) - 4, 8, 8)
                pg.DrawArc(pen2b, x(3) - 100, y(3) - 50, 200, 100, 0, 360)
                pg.DrawLine(hpen, x(3), y(3), x(4), y(4))
                Senatai(x(3), y(3), x(4), y(4), 1, 2, r(3).ToString, True, 2, True)

                pg.FillEllipse(br, x(7) - 75, y(7) - 37, 150, 75)
                pg.FillEllipse(Brushes.Black, x(7) - 4, y(7) - 4, 8, 8)
                pg.DrawArc(pen2b, x(7) - 75, y(7) - 37, 150, 75, 0, 360)
                pg.DrawLine(hpen, x(7), y(7), x(8), y(8))
                Senatai(x(7), y(7), x(8), y(8), 1, 1, r(2).ToString, True, 2, True)

                ' Holes of radius r(3) and r(2) only: 512 − 64 − 8 = 440.
                ans = r(1) * r(1) * r(1) * 440 * 2
                If ans Mod 3 = 0 Then
                    mkota(1) = (ans / 3).ToString & "π@cm@~"
                Else
                    mkota(1) = "#" & ans.ToString & "/3#π@cm@~"
                End If
                now = "半径" & r(2).ToString & "@cm@," & r(3).ToString & "@cm@"
            Case 5
                pg.FillEllipse(br, x(5) - 50, y(5) - 25, 100, 50)
                pg.FillEllipse(Brushes.Black, x(5) - 4, y(5) - 4, 8, 8)
                pg.DrawArc(pen2b, x(5) - 50, y(5) - 25, 100, 50, 0, 360)
                pg.DrawLine(hpen, x(5), y(5), x(6), y(6))
                Senatai(x(5), y(5), x(6), y(6), 1, 1, r(1).ToString, True, 2, True)

                pg.FillEllipse(br, x(7) - 75, y(7) - 37, 150, 75)
                pg.FillEllipse(Brushes.Black, x(7) - 4, y(7) - 4, 8, 8)
                pg.DrawArc(pen2b, x(7) - 75, y(7) - 37, 150, 75, 0, 360)
                pg.DrawLine(hpen, x(7), y(7), x(8), y(8))
                Senatai(x(7), y(7), x(8), y(8), 1, 1, r(2).ToString, True, 2, True)

                ' Holes of radius r(1) and r(2) only: 512 − 1 − 8 = 503.
                ans = r(1) * r(1) * r(1) * 503 * 2
                If ans Mod 3 = 0 Then
                    mkota(1) = (ans / 3).ToString & "π@cm@~"
                Else
                    mkota(1) = "#" & ans.ToString & "/3#π@cm@~"
                End If
                now = "半径" & r(1).ToString & "@cm@," & r(2).ToString & "@cm@"
        End Select

        br.Dispose()

        ' The full question is built after the Select Case because it needs now, which each branch
        ' sets. monst(2) labels the answer, and an empty monst(3) tells Button7 there is no second
        ' answer to show.
        monst(1) = "　半径" & r(4).ToString & "@cm@の半球に" & now & "の半球の穴があいていた。このときの体積を求めなさい。"
        monst(2) = "体積"
        monst(3) = ""
    End Sub

    ''' <summary>
    ''' Builds set 1 from Monq11, using the same flow as mon2 to mon6: clear the canvases, generate
    ''' six problems with distinct answers, store each one and copy its figure, then preview the
    ''' last. Only the generator called and the numeral drawn before the preview differ between
    ''' these methods.
    ''' </summary>
    Public Sub mon1()
        monnum = 1
        Dim cn, now, i1, st1 As Integer
        Dim kotae As String
        Dim ck As Boolean
        ' g is cleared over 600 by 600 and g3 over 300 by 600, wide enough to blank the figure
        ' canvas and the answer panel before the first problem is built.
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3

        cn = 6

        ' Emptying answer slots 1 to 6 first keeps the duplicate check below from matching answers
        ' left by an earlier run.
        For i1 = 1 To cn
            monkotas(i1) = ""
        Next
        ' Copies the seven itist positions into moniti for this set.
        For st1 = 1 To 7
            moniti(st1) = itist(st1)
        Next
        now = 0
        For i1 = 1 To cn
            now = now + 1
            ' Calls the generator until its answer differs from monkotas(1) to monkotas(5). Slots
            ' not yet filled hold "", so in effect only earlier problems of this set are compared.
            ' The loop has no limit, so a generator must be able to produce at least six distinct
            ' answers.
            Do
                kotae = ""
                ck = False

                Monq11()
                kotae = mkota(1)
                For st1 = 1 To cn - 1
                    If kotae = monkotas(st1) Then
                        ck = True
                    End If
                Next
            Loop While ck = True
            ' Slots now, now + 10 and now + 20 keep the question, answer label and second label of
            ' problem now in separate bands of one array. monkotas uses the same layout for the
            ' first and second answers.
            mondai(now) = monst(1)
            mondai(now + 10) = monst(2)
            mondai(now + 20) = monst(3)
            monkotas(now) = kotae
            monkotas(now + 10) = mkota(2)


            ' Copies the figure just generated onto the graphics reserved for this slot, so each
            ' of the six problems keeps its own image.
            Select Case now
                Case 1
                    gc1.DrawImage(pic, 0, 0)
                Case 2
                    gc2.DrawImage(pic, 0, 0)
                Case 3
                    gc3.DrawImage(pic, 0, 0)
                Case 4
                    gc4.DrawImage(pic, 0, 0)
                Case 5
                    gc5.DrawImage(pic, 0, 0)
                Case 6
                    gc6.DrawImage(pic, 0, 0)
            End Select

        Next i1

        ' The preview shows pic and monst(1) as the last generation left them, which is problem 6.
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g.DrawImage(pic, 0, 0)
        g.DrawString("１.", fnt, Brushes.Black, 0, itist(1) + 13)
        gyou2(20, itist(1), monst(1), 20)

        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Builds set 2 from Monq12 with the same flow as mon1.
    ''' </summary>
    Public Sub mon2()
        monnum = 2
        Dim cn, now, i1, st1 As Integer
        Dim kotae As String
        Dim ck As Boolean
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3

        cn = 6

        For i1 = 1 To cn
            monkotas(i1) = ""
        Next
        For st1 = 1 To 7
            moniti(st1) = itist(st1)
        Next
        now = 0
        For i1 = 1 To cn
            now = now + 1
            Do
                kotae = ""
                ck = False

                Monq12()
                kotae = mkota(1)
                For st1 = 1 To cn - 1
                    If kotae = monkotas(st1) Then
                        ck = True
                    End If
                Next
            Loop While ck = True
            mondai(now) = monst(1)
            mondai(now + 10) = monst(2)
            mondai(now + 20) = monst(3)
            monkotas(now) = kotae
            monkotas(now + 10) = mkota(2)


            Select Case now
                Case 1
                    gc1.DrawImage(pic, 0, 0)
                Case 2
                    gc2.DrawImage(pic, 0, 0)
                Case 3
                    gc3.DrawImage(pic, 0, 0)
                Case 4
                    gc4.DrawImage(pic, 0, 0)
                Case 5
                    gc5.DrawImage(pic, 0, 0)
                Case 6
                    gc6.DrawImage(pic, 0, 0)
            End Select

        Next i1

        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g.DrawImage(pic, 0, 0)
        g.DrawString("２.", fnt, Brushes.Black, 0, itist(1) + 13)
        gyou2(20, itist(1), monst(1), 20)

        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Builds set 3 from Monq13 with the same flow as mon1.
    ''' </summary>
    Public Sub mon3()
        monnum = 3
        Dim cn, now, i1, st1 As Integer
        Dim kotae As String
        Dim ck As Boolean
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3

        cn = 6

        For i1 = 1 To cn
            monkotas(i1) = ""
        Next
        For st1 = 1 To 7
            moniti(st1) = itist(st1)
        Next
        now = 0
        For i1 = 1 To cn
            now = now + 1
            Do
                kotae = ""
                ck = False

                Monq13()
                kotae = mkota(1)
                For st1 = 1 To cn - 1
                    If kotae = monkotas(st1) Then
                        ck = True
                    End If
                Next
            Loop While ck = True
            mondai(now) = monst(1)
            mondai(now + 10) = monst(2)
            mondai(now + 20) = monst(3)
            monkotas(now) = kotae
            monkotas(now + 10) = mkota(2)


            Select Case now
                Case 1
                    gc1.DrawImage(pic, 0, 0)
                Case 2
                    gc2.DrawImage(pic, 0, 0)
                Case 3
                    gc3.DrawImage(pic, 0, 0)
                Case 4
                    gc4.DrawImage(pic, 0, 0)
                Case 5
                    gc5.DrawImage(pic, 0, 0)
                Case 6
                    gc6.DrawImage(pic, 0, 0)
            End Select

        Next i1

        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g.DrawImage(pic, 0, 0)
        g.DrawString("３.", fnt, Brushes.Black, 0, itist(1) + 13)
        gyou2(20, itist(1), monst(1), 20)

        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Builds set 4 from Monq14 with the same flow as mon1.
    ''' </summary>
    Public Sub mon4()
        monnum = 3
        Dim cn, now, i1, st1 As Integer
        Dim kotae As String
        Dim ck As Boolean
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3

        cn = 6

        For i1 = 1 To cn
            monkotas(i1) = ""
        Next
        For st1 = 1 To 7
            moniti(st1) = itist(st1)
        Next
        now = 0
        For i1 = 1 To cn
            now = now + 1
            Do
                kotae = ""
                ck = False

                Monq14()
                kotae = mkota(1)
                For st1 = 1 To cn - 1
                    If kotae = monkotas(st1) Then
                        ck = True
                    End If
                Next
            Loop While ck = True
            mondai(now) = monst(1)
            mondai(now + 10) = monst(2)
            mondai(now + 20) = monst(3)
            monkotas(now) = kotae
            monkotas(now + 10) = mkota(2)


            Select Case now
                Case 1
                    gc1.DrawImage(pic, 0, 0)
                Case 2
                    gc2.DrawImage(pic, 0, 0)
                Case 3
                    gc3.DrawImage(pic, 0, 0)
                Case 4
                    gc4.DrawImage(pic, 0, 0)
                Case 5
                    gc5.DrawImage(pic, 0, 0)
                Case 6
                    gc6.DrawImage(pic, 0, 0)
            End Select

        Next i1

        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g.DrawImage(pic, 0, 0)
        g.DrawString("４.", fnt, Brushes.Black, 0, itist(1) + 13)
        gyou2(20, itist(1), monst(1), 20)

        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Builds set 5 from Monq15 with the same flow as mon1.
    ''' </summary>
    Public Sub mon5()
        monnum = 3
        Dim cn, now, i1, st1 As Integer
        Dim kotae As String
        Dim ck As Boolean
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3

        cn = 6

        For i1 = 1 To cn
            monkotas(i1) = ""
        Next
        For st1 = 1 To 7
            moniti(st1) = itist(st1)
        Next
        now = 0
        For i1 = 1 To cn
            now = now + 1
            Do
                kotae = ""
                ck = False

                Monq15()
                kotae = mkota(1)
                For st1 = 1 To cn - 1
                    If kotae = monkotas(st1) Then
                        ck = True
                    End If
                Next
            Loop While ck = True
            mondai(now) = monst(1)
            mondai(now + 10) = monst(2)
            mondai(now + 20) = monst(3)
            monkotas(now) = kotae
            monkotas(now + 10) = mkota(2)


            Select Case now
                Case 1
                    gc1.DrawImage(pic, 0, 0)
                Case 2
                    gc2.DrawImage(pic, 0, 0)
                Case 3
                    gc3.DrawImage(pic, 0, 0)
                Case 4
                    gc4.DrawImage(pic, 0, 0)
                Case 5
                    gc5.DrawImage(pic, 0, 0)
                Case 6
                    gc6.DrawImage(pic, 0, 0)
            End Select

        Next i1

        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g.DrawImage(pic, 0, 0)
        g.DrawString("５.", fnt, Brushes.Black, 0, itist(1) + 13)
        gyou2(20, itist(1), monst(1), 20)

        PictureBox1.Image = img
    End Sub

    ''' <summary>
    ''' Builds set 6 from Monq16. Monq16 sets monnum to 6 on every call, which replaces the value
    ''' written just below, so Button8 calls mon6 again.
    ''' </summary>
    Public Sub mon6()
        monnum = 3
        Dim cn, now, i1, st1 As Integer
        Dim kotae As String
        Dim ck As Boolean
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3

        cn = 6

        For i1 = 1 To cn
            monkotas(i1) = ""
        Next
        For st1 = 1 To 7
            moniti(st1) = itist(st1)
        Next
        now = 0
        For i1 = 1 To cn
            now = now + 1
            Do
                kotae = ""
                ck = False

                ' Monq16 can give only 12 answers: 878, 894, 880 or 1006 times rr³, with rr³ of 1,
                ' 8 or 27. All 12 products differ, so six distinct answers can always be found.
                Monq16()
                kotae = mkota(1)
                For st1 = 1 To cn - 1
                    If kotae = monkotas(st1) Then
                        ck = True
                    End If
                Next
            Loop While ck = True
            mondai(now) = monst(1)
            mondai(now + 10) = monst(2)
            mondai(now + 20) = monst(3)
            monkotas(now) = kotae
            monkotas(now + 10) = mkota(2)


            Select Case now
                Case 1
                    gc1.DrawImage(pic, 0, 0)
                Case 2
                    gc2.DrawImage(pic, 0, 0)
                Case 3
                    gc3.DrawImage(pic, 0, 0)
                Case 4
                    gc4.DrawImage(pic, 0, 0)
                Case 5
                    gc5.DrawImage(pic, 0, 0)
                Case 6
                    gc6.DrawImage(pic, 0, 0)
            End Select

        Next i1

        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g.DrawImage(pic, 0, 0)
        g.DrawString("６.", fnt, Brushes.Black, 0, itist(1) + 13)
        gyou2(20, itist(1), monst(1), 20)

        PictureBox1.Image = img
    End Sub

    ''' <summary>
    ''' Each of Button1 to Button6 builds the matching problem set.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mon1()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        mon2()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        mon3()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        mon4()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        mon5()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        mon6()
    End Sub


    ''' <summary>
    ''' Rebuilds whichever set monnum records; 0 means no set has been built yet, so an error
    ''' message is shown instead.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If monnum = 0 Then
            MessageBox.Show("問題が選ばれていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Select Case monnum
                Case 1
                    mon1()
                Case 2
                    mon2()
                Case 3
                    mon3()
                Case 4
                    mon4()
                Case 5
                    mon5()
                Case 6
                    mon6()
            End Select

            ' Each form is closed before Show, so with VB default instances a new one is created
            ' and opened rather than an already open one only being brought forward.
            Form82.Close()
            Form82.Show()
            Form83.Close()
            Form83.Show()
        End If

    End Sub

    ''' <summary>
    ''' Writes the answer label and answer of the most recent generation into the answer panel. The
    ''' second label and answer are drawn only when monst(3) is not empty, which Monq16 never sets.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        g3.FillRectangle(Brushes.White, 0, 0, 230, 600)
        gyou23(0, 20, monst(2), 18)
        gyou23(20, 60, mkota(1), 18)
        If monst(3) <> "" Then
            gyou23(0, 120, monst(3), 18)
            gyou23(20, 160, mkota(2), 18)
        End If
        PictureBox3.Image = img3
    End Sub


    ''' <summary>
    ''' Asks for confirmation, then puts the problem figure on the clipboard.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        Dim result As DialogResult = MessageBox.Show("クリックボードにコピーしますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If result = System.Windows.Forms.DialogResult.Yes Then

            'クリップボードに設定
            With PictureBox1
                If .Image IsNot Nothing Then

                    ' Passing True to SetDataObject keeps the image on the clipboard after the
                    ' application exits.
                    Clipboard.SetDataObject(.Image, True)
                End If
            End With
            MessageBox.Show("クリックボードにコピーしました。")

        End If
    End Sub

    ''' <summary>
    ''' Same confirmation and clipboard copy as above, for the answer panel.
    ''' </summary>
    Private Sub PictureBox3_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseClick
        Dim result As DialogResult = MessageBox.Show("クリックボードにコピーしますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If result = System.Windows.Forms.DialogResult.Yes Then

            'クリップボードに設定
            With PictureBox3
                If .Image IsNot Nothing Then

                    Clipboard.SetDataObject(.Image, True)
                End If
            End With
            MessageBox.Show("クリックボードにコピーしました。")

        End If
    End Sub

    ''' <summary>
    ''' Closes Form82 and Form83 along with this form, so neither is left open once it is gone.
    ''' </summary>
    Private Sub Form81_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Form82.Close()
        Form83.Close()
    End Sub

    ''' <summary>
    ''' Closing before Show makes Form85 open as a new instance each time.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Form85.Close()
        Form85.Show()
    End Sub

    ''' <summary>
    ''' Same close-then-show handling, for Form84.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Form84.Close()
        Form84.Show()
    End Sub
End Class
