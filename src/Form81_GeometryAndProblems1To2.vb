' Draws randomized geometry exercises on the form's shared Graphics objects and fills its shared
' answer and question strings. Kakudo measures the angle at a vertex between two rays and can draw
' its arc, a right-angle mark or a label. Tkten, zturn, xturn, yturn and Turn are integer point
' helpers for the foot of a perpendicular and for rotations about a centre. Monq11 and Monq12 each
' build one problem: they set monnum, clear the picture, pick random sizes, centre the figure,
' draw and label it through pg and Senatai, then write the reduced answer into mkota and the
' question into Me.monst. Every helper returns an array whose results start at index 1.
Partial Public Class Form81
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Measures the angle at (x2,y2) between the rays to (x1,y1) and (x3,y3) in degrees, the same
    ''' way Graphics.DrawArc counts them: clockwise on screen, because y grows downward. Returns nn,
    ''' where nn(1) and nn(2) are the ray directions (nn(1) after the wrap below), nn(3) is their
    ''' signed difference and nn(4) is the rounded absolute angle. When kei is False, only the
    ''' optional rays from ka are drawn. The local monst shadows the form's monst array.
    ''' </summary>
    Public Function Kakudo(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, sen As Integer, siti As Integer, hyouji As Integer, st As String, hiti As Integer, ka As Boolean, kei As Boolean) As Single()
        'siti=hankei
        'sen=1 細線 実線
        'sen=2 細線 破線
        'sen=3 太線 実線
        'sen=4 太線 破線
        'sen=7 細線 実線CEG+太線 実線　GEF

        'siti:hankei n

        'hyouji=-1 表示しない
        'hyouji=1 角度と弧と直角印（90°の時自動表示）

        'kei=True 図形を書く
        'kei=False 図形を書かない

        Dim nn(4) As Single
        Dim a2 As Single
        Dim a3 As Single
        Dim rad1 As Single
        Dim rad2 As Single
        Dim rad As Single
        Dim xx1 As Integer
        Dim yy1 As Integer

        ' Atan2 yields -180..180 degrees; the value is narrowed to Single on assignment.
        a2 = Math.Atan2(y1 - y2, x1 - x2) * 180 / Math.PI
        a3 = Math.Atan2(y3 - y2, x3 - x2) * 180 / Math.PI

        If ka = True Then
            pg.DrawLine(pen2b, x2, y2, x1, y1)
            pg.DrawLine(pen2b, x2, y2, x3, y3)
        End If

        ' If the two directions lie on either side of the ±180 seam, their raw difference is over
        ' 180, so a2 moves by a full turn. Example: a2=-170 and a3=170 differ by 340; a2 becomes
        ' 190 and the angle is 20. With a2=170 and a3=-170, a2 becomes -190.
        If Math.Abs(a3 - a2) > 180 Then
            If a2 + 360 < 360 Then
                a2 = 360 + a2
            Else
                a2 = -360 + a2
            End If

        End If

        ' The arc starts at the smaller direction and sweeps clockwise by the positive difference,
        ' which the wrap keeps within 0..180.
        If a2 > a3 Then
            rad1 = a3
            rad2 = a2
            rad = a2 - a3
        Else
            rad1 = a2
            rad2 = a3
            rad = a3 - a2
        End If

        Dim penb As Pen
        Dim penc As Pen

        Dim monst As String

        ' penc is only used for the outer arc drawn when sen is 5 to 7, 3 pixels farther out than
        ' the inner one. Any sen outside 1..7 draws no arc.
        penb = pen1b
        penc = pen1b

        If kei = True Then
            Select Case sen
                Case 1
                    penb = pen1b
                Case 2
                    penb = pen2b
                Case 3
                    penb = pen3b
                Case 4
                    penb = pen4b
                Case 5
                    penb = pen1b
                    penc = pen1b
                Case 6
                    penb = pen2b
                    penc = pen2b
                Case 7
                    penb = pen1b
                    penc = pen3b
            End Select

            monst = st

            ' hyouji chooses the output: below 0 nothing, 0 the arc alone, 1 the measured angle, 3
            ' the text st read as an angle, and 2 or 4 the text st with no degree sign, in fntcc
            ' or fntc.
            Select Case hyouji
                Case Is < 0

                Case 0
                    Select Case sen
                        Case 0
                        Case 1 To 4
                            pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                        Case 5 To 7
                            pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                            pg.DrawArc(penc, CSng(x2 - siti - 3), CSng(y2 - siti - 3), CSng(siti * 2 + 6), CSng(siti * 2 + 6), rad1, rad)
                    End Select

                Case 1
                    ' Math.Round sends halves to the even number, so both 89.5 and 90.5 give "90".
                    ' Either one then gets the right-angle mark in place of an arc and a number.
                    monst = Math.Round(Math.Abs(a3 - a2)).ToString
                    If monst = "90" Then
                        xx1 = x2 + siti * Math.Cos(rad1 / 180 * Math.PI)
                        yy1 = y2 + siti * Math.Sin(rad1 / 180 * Math.PI)

                        Dim xx2 As Integer
                        Dim yy2 As Integer
                        ' The mark is a square of side siti whose outer corner lies siti*1.42,
                        ' close to the diagonal siti*√2, along rad1+45. That direction bisects the
                        ' angle only when the angle is 90. Example: siti=20, rad1=0 and rad2=90
                        ' give corners (x2+20,y2), (x2+20,y2+20) and (x2,y2+20).
                        xx2 = x2 + siti * 1.42 * Math.Cos((rad1 + 45) / 180 * Math.PI)
                        yy2 = y2 + siti * 1.42 * Math.Sin((rad1 + 45) / 180 * Math.PI)

                        Dim xx3 As Integer
                        Dim yy3 As Integer
                        xx3 = x2 + siti * Math.Cos(rad2 / 180 * Math.PI)
                        yy3 = y2 + siti * Math.Sin(rad2 / 180 * Math.PI)

                        pg.DrawLine(pen2b, xx1, yy1, xx2, yy2)
                        pg.DrawLine(pen2b, xx3, yy3, xx2, yy2)
                    Else
                        Dim xx As Integer
                        Dim yy As Integer
                        ' The label sits hiti pixels from the vertex on the bisector
                        ' (rad1+rad2)/2. It moves left by 7.5 pixels per character and up by 15,
                        ' so "45" lands 15 left and 15 up of that point.
                        xx = x2 + hiti * Math.Cos(((rad1 + rad2) / 2) / 180 * Math.PI)
                        yy = y2 + hiti * Math.Sin(((rad1 + rad2) / 2) / 180 * Math.PI)
                        pg.DrawString(monst & "°", fnt1, Brushes.Black, CSng(xx - (monst.Length / 2) * 15), CSng(yy - 15))
                        Select Case sen
                            Case 0
                            Case 1 To 4
                                pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                            Case 5 To 7
                                pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                                pg.DrawArc(penc, CSng(x2 - siti - 3), CSng(y2 - siti - 3), CSng(siti * 2 + 6), CSng(siti * 2 + 6), rad1, rad)
                        End Select

                    End If
                Case 2
                    Dim xx As Integer
                    Dim yy As Integer
                    xx = x2 + hiti * Math.Cos(((rad1 + rad2) / 2) / 180 * Math.PI)
                    yy = y2 + hiti * Math.Sin(((rad1 + rad2) / 2) / 180 * Math.PI)
                    ' Unlike case 1, st is drawn as given, 5 pixels farther left and 20 up.
                    pg.DrawString(monst, fntcc, Brushes.Black, CSng(xx - (monst.Length / 2) * 15 - 5), CSng(yy - 20))
                    Select Case sen
                        Case 0
                        Case 1 To 4
                            pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                        Case 5 To 7
                            pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                            pg.DrawArc(penc, CSng(x2 - siti - 3), CSng(y2 - siti - 3), CSng(siti * 2 + 6), CSng(siti * 2 + 6), rad1, rad)
                    End Select

                Case 3
                    ' Case 3 tests the caller's text, not the measured angle, so the mark appears
                    ' only when st is exactly "90".
                    monst = st

                    If monst = "90" Then
                        xx1 = x2 + siti * Math.Cos(rad1 / 180 * Math.PI)
                        yy1 = y2 + siti * Math.Sin(rad1 / 180 * Math.PI)

                        Dim xx2 As Integer
                        Dim yy2 As Integer
                        xx2 = x2 + siti * 1.42 * Math.Cos((rad1 + 45) / 180 * Math.PI)
                        yy2 = y2 + siti * 1.42 * Math.Sin((rad1 + 45) / 180 * Math.PI)

                        Dim xx3 As Integer
                        Dim yy3 As Integer
                        xx3 = x2 + siti * Math.Cos(rad2 / 180 * Math.PI)
                        yy3 = y2 + siti * Math.Sin(rad2 / 180 * Math.PI)

                        pg.DrawLine(pen2b, xx1, yy1, xx2, yy2)
                        pg.DrawLine(pen2b, xx3, yy3, xx2, yy2)
                    Else
                        Dim xx As Integer
                        Dim yy As Integer
                        xx = x2 + hiti * Math.Cos(((rad1 + rad2) / 2) / 180 * Math.PI)
                        yy = y2 + hiti * Math.Sin(((rad1 + rad2) / 2) / 180 * Math.PI)
                        pg.DrawString(monst & "°", fnt1, Brushes.Black, CSng(xx - (monst.Length / 2) * 15), CSng(yy - 15))

                        Select Case sen
                            Case 0
                            Case 1 To 4
                                pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                            Case 5 To 7
                                pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                                pg.DrawArc(penc, CSng(x2 - siti - 3), CSng(y2 - siti - 3), CSng(siti * 2 + 6), CSng(siti * 2 + 6), rad1, rad)
                        End Select
                    End If

                Case 4
                    monst = st
                    Dim xx As Integer
                    Dim yy As Integer
                    xx = x2 + hiti * Math.Cos(((rad1 + rad2) / 2) / 180 * Math.PI)
                    yy = y2 + hiti * Math.Sin(((rad1 + rad2) / 2) / 180 * Math.PI)

                    ' This label is not lifted above the bisector point and is moved 10 pixels
                    ' farther left than the others.
                    pg.DrawString(monst, fntc, Brushes.Black, CSng(xx - (monst.Length / 2) * 15 - 10), CSng(yy))
                    Select Case sen
                        Case 0
                        Case 1 To 4
                            pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                        Case 5 To 7
                            pg.DrawArc(penb, CSng(x2 - siti), CSng(y2 - siti), CSng(siti * 2), CSng(siti * 2), rad1, rad)
                            pg.DrawArc(penc, CSng(x2 - siti - 3), CSng(y2 - siti - 3), CSng(siti * 2 + 6), CSng(siti * 2 + 6), rad1, rad)
                    End Select
            End Select
        End If

        ' nn(1) holds a2 after the wrap, so nn(3) is never beyond ±180. A positive nn(3) means the
        ' ray to point 3 lies clockwise from the ray to point 1.
        nn(1) = a2
        nn(2) = a3
        nn(3) = a3 - a2
        nn(4) = Math.Round(Math.Abs(a3 - a2))

        Return nn

    End Function

    ''' <summary>
    ''' Returns the foot of the perpendicular from (x3,y3) to the line through the first two points,
    ''' using the projection formula multiplied out over the squared length b. Example: line
    ''' (0,0)-(10,0) and point (3,5) give a=300, b=100, x=3, then y=0. The two line points must
    ''' differ: if b is 0, the quotient is not finite and the conversion to Integer throws
    ''' OverflowException.
    ''' </summary>
    Public Function Tkten(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer) As Integer()
        '点x3,y3と直線x1,y1　x2,y2との垂線の足xx,yy

        Dim x As Integer
        Dim y As Integer
        Dim tky() As Integer = New Integer(2) {}

        Dim a As Integer
        Dim b As Integer

        a = (y3 - y1) * (x2 - x1) * (y2 - y1) + x3 * (x2 - x1) * (x2 - x1) + x1 * (y2 - y1) * (y2 - y1)
        b = (y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)
        ' The Double quotient is rounded to the nearest Integer, with halves going to the even
        ' number.
        x = a / b

        ' y is found the same way with x and y swapped, so a vertical line works too.
        a = (x3 - x1) * (y2 - y1) * (x2 - x1) + y3 * (y2 - y1) * (y2 - y1) + y1 * (x2 - x1) * (x2 - x1)
        y = a / b

        tky(1) = x
        tky(2) = y

        Return tky

    End Function

    ''' <summary>
    ''' Rotates (xx,yy) by an degrees about (xx0,yy0) in the x-y plane with the usual rotation
    ''' matrix, and z passes through. Because screen y points down, a positive an turns clockwise on
    ''' screen. Example: centre (0,0,0), point (10,0,0), an=90 gives (0,10,0). Each coordinate is
    ''' rounded to Integer.
    ''' </summary>
    Public Function zturn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer, yy As Integer, zz As Integer, an As Integer) As Integer()
        'x0,y0,z0:平行移動したあと回転する場合中心点座標
        'x,y,z:回転させる点座標
        'an：xーy平面に置いて回転させる（z軸を回転の軸とする）

        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim tn(3) As Integer

        x = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) - (yy - yy0) * Math.Sin(an * Math.PI / 180)
        y = yy0 + (xx - xx0) * Math.Sin(an * Math.PI / 180) + (yy - yy0) * Math.Cos(an * Math.PI / 180)
        z = zz

        tn(1) = x
        tn(2) = y
        tn(3) = z

        Return tn

    End Function

    ''' <summary>
    ''' The same rotation in the y-z plane about the line through (yy0,zz0) parallel to x, and x
    ''' passes through. Example: centre (0,0,0), point (0,10,0), an=90 gives (0,0,10).
    ''' </summary>
    Public Function xturn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer, yy As Integer, zz As Integer, an As Integer) As Integer()
        'x0,y0,z0:平行移動したあと回転する場合中心点座標
        'x,y,z:回転させる点座標
        'an：yーz平面に置いて回転させる（x軸を回転軸にする）

        Dim tn(3) As Integer
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer

        y = yy0 + (yy - yy0) * Math.Cos(an * Math.PI / 180) - (zz - zz0) * Math.Sin(an * Math.PI / 180)
        z = zz0 + (yy - yy0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        x = xx

        tn(1) = x
        tn(2) = y
        tn(3) = z

        Return tn
    End Function

    ''' <summary>
    ''' Rotation in the z-x plane: the sine terms have the opposite signs to zturn and xturn, so a
    ''' positive an turns z toward x. Example: centre (0,0,0), point (10,0,0), an=90 gives
    ''' (0,0,-10), and (0,0,10) gives (10,0,0).
    ''' </summary>
    Public Function yturn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer, yy As Integer, zz As Integer, an As Integer) As Integer()
        'x0,y0,z0:平行移動したあと回転する場合中心点座標
        'x,y,z:回転させる点座標
        'an：zーx平面に置いて回転させる（y軸を回転軸にする）

        Dim tn(3) As Integer
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer

        x = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) + (zz - zz0) * Math.Sin(an * Math.PI / 180)
        z = zz0 - (xx - xx0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        y = yy

        tn(1) = x
        tn(2) = y
        tn(3) = z

        Return tn
    End Function

    ''' <summary>
    ''' Applies the z, x and y rotations in that order, each to the previous result and about the
    ''' same centre. The order matters because rotations do not commute. Each step rounds to
    ''' Integer, so rounding error can add up over the three steps.
    ''' </summary>
    Public Function Turn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer, yy As Integer, zz As Integer, a1 As Integer, a2 As Integer, a3 As Integer) As Integer()
        'x0,y0,z0:平行移動したあと回転する場合中心点座標
        'x,y,z:回転させる点座標
        'a3:z軸回転の角度 z軸を固定してx軸をy軸方向に向かって－a3°回転する
        'a1:x軸回転の角度 x軸を固定してy軸をz軸方向に向かって－a1°回転する
        'a2:y軸回転の角度 y軸を固定してz軸をx軸方向に向かって－a2°回転する
        'ただし-はねじを回す向き

        Dim ti1(3) As Integer
        Dim ti2(3) As Integer
        Dim ti3(3) As Integer

        ti1 = zturn(xx0, yy0, zz0, xx, yy, zz, a3)
        ti2 = xturn(xx0, yy0, zz0, ti1(1), ti1(2), ti1(3), a1)
        ti3 = yturn(xx0, yy0, zz0, ti2(1), ti2(2), ti2(3), a2)

        Return ti3

    End Function

    ''' <summary>
    ''' Builds problem 1, a rectangle ABCD with E on AD and a right angle at E in triangle BEC. It
    ''' draws the figure with AB and AE labelled, labels ED as x, and stores the answer as a reduced
    ''' fraction.
    ''' </summary>
    Public Sub Monq11()

        monnum = 1

        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)

        PictureBox3.Image = img3

        Dim ax(20) As Integer
        Dim ay(20) As Integer
        Dim xx, yy As Integer
        Dim xmax, ymax, xmin, ymin As Integer

        hpen.DashPattern = New Single() {5, 5, 5, 5}

        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)

        PictureBox3.Image = img3

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        ' Index meaning: 1=B, 2=C, 3=A, 4=D, 5=E. A is 120..299 pixels above B and E is 50..299
        ' right of A. D is placed so that ED = AB²/AE, which makes triangles ABE and DEC similar
        ' and the angle BEC right. Example: AB=200, AE=100 give ED=400 and ax(4)=500, which is
        ' kept. AE=50 gives ED=800, so new values are drawn until D's x is below 520.
        Do
            ax(1) = 0
            ay(1) = 500
            ax(3) = 0
            ay(3) = 500 - rnd.Next(120, 300)
            ax(5) = rnd.Next(50, 300)
            ay(5) = ay(3)

            ax(4) = ax(3) + ax(5) + (ay(3) - ay(1)) * (ay(3) - ay(1)) / ax(5)
            ay(4) = ay(3)
            ax(2) = ax(4)
            ay(2) = ay(1)
        Loop Until ax(4) < 520

        Dim len As Integer

        ' rnd.Next excludes its upper bound, so len is one of five values from 5 to 20.
        Select Case rnd.Next(0, 5)
            Case 0
                len = 5
            Case 1
                len = 8
            Case 2
                len = 10
            Case 3
                len = 15
            Case 4
                len = 20
        End Select

        Dim mab As Integer

        ' These two calls pass False where the later drawing calls pass True. Only their return
        ' values, for AB and for AE, are kept.
        mab = Senatai(ax(3), ay(3), ax(1), ay(1), len, 1, mab.ToString, False, 1, False)

        Dim mae As Integer

        mae = Senatai(ax(3), ay(3), ax(5), ay(5), len, 1, mab.ToString, False, 1, False)

        ' The figure is moved so the middle of its bounding box lands at (330, 330). mab and mae
        ' were taken before this move, which keeps lengths unchanged.
        xmax = ax(1)
        xmin = ax(1)
        ymax = ay(1)
        ymin = ay(1)

        ' Bounding box of the five points. Its centre (xx,yy) is computed with / and rounded back
        ' to Integer.
        For i As Integer = 2 To 5
            If ax(i) > xmax Then
                xmax = ax(i)
            End If

            If ax(i) < xmin Then
                xmin = ax(i)
            End If

            If ay(i) > ymax Then
                ymax = ay(i)
            End If

            If ay(i) < ymin Then
                ymin = ay(i)
            End If
        Next

        xx = (xmax + xmin) / 2
        yy = (ymax + ymin) / 2

        For i As Integer = 1 To 5
            ax(i) = ax(i) - (xx - 330)
            ay(i) = ay(i) - (yy - 330)
        Next

        pg.DrawString("A", fntc, Brushes.Black, ax(3) - 20, ay(3) - 40)
        pg.DrawString("B", fntc, Brushes.Black, ax(1) - 20, ay(1))
        pg.DrawString("C", fntc, Brushes.Black, ax(2) - 20, ay(2))

        ' If D is within 80 pixels of E, D's label moves 15 pixels right. If E is within 150
        ' pixels of A, E's label goes below AD instead of above it, so labels near each other do
        ' not overlap.
        If ax(4) - ax(5) < 80 Then
            pg.DrawString("D", fntc, Brushes.Black, ax(4) - 5, ay(4) - 40)
        Else
            pg.DrawString("D", fntc, Brushes.Black, ax(4) - 20, ay(4) - 40)
        End If

        If ax(5) - ax(3) < 150 Then
            pg.DrawString("E", fntc, Brushes.Black, ax(5) - 12, ay(5) + 20)
        Else
            pg.DrawString("E", fntc, Brushes.Black, ax(5) - 20, ay(5) - 40)
        End If

        ' Rectangle sides BC, CD, BA and AD, then the segments BE and CE.
        pg.DrawLine(pen2b, ax(1), ay(1), ax(2), ay(2))
        pg.DrawLine(pen2b, ax(2), ay(2), ax(4), ay(4))
        pg.DrawLine(pen2b, ax(1), ay(1), ax(3), ay(3))
        pg.DrawLine(pen2b, ax(3), ay(3), ax(4), ay(4))
        pg.DrawLine(pen2b, ax(1), ay(1), ax(5), ay(5))
        pg.DrawLine(pen2b, ax(2), ay(2), ax(5), ay(5))

        ' The first four calls each take three consecutive rectangle corners, with the corner in
        ' the middle. The last call takes B, E, C, with E, the vertex of the problem's right
        ' angle, in the middle.
        rkaku3(ax(3), ay(3), ax(1), ay(1), ax(2), ay(2))
        rkaku3(ax(1), ay(1), ax(2), ay(2), ax(4), ay(4))
        rkaku3(ax(2), ay(2), ax(4), ay(4), ax(3), ay(3))
        rkaku3(ax(4), ay(4), ax(3), ay(3), ax(1), ay(1))

        rkaku3(ax(1), ay(1), ax(5), ay(5), ax(2), ay(2))

        Senatai(ax(1), ay(1), ax(3), ay(3), len, 2, mab.ToString, True, 2, True)

        Senatai(ax(3), ay(3), ax(5), ay(5), len, 2, mae.ToString, True, 2, True)

        Senatai(ax(5), ay(5), ax(4), ay(4), len, 2, "x", False, 2, True)

        '分数の計算

        Dim hs1 As Integer
        Dim hs2 As Integer

        Dim kg As Integer

        ' The answer is x = ED = AB²/AE. mab and mae are the values later passed to Senatai as
        ' the labels on AB and AE.
        hs1 = mab * mab

        hs2 = mae

        kg = 1

        ' Keeps the largest i up to 500 that divides both numbers, then divides it out. Example:
        ' mab=12 and mae=8 give 144 and 8, which reduce by 8 to 18/1 and the text "18". mab=10 and
        ' mae=6 give 100/6, then 50/3, written as "#50/3#".
        For i As Integer = 1 To 500
            If hs1 Mod i = 0 And hs2 Mod i = 0 Then
                kg = i
            End If
        Next

        hs1 = hs1 / kg
        hs2 = hs2 / kg

        If hs2 = 1 Then
            mkota(1) = hs1.ToString
        Else
            mkota(1) = "#" & hs1.ToString & "/" & hs2.ToString & "#"
        End If

        mkota(1) = "x=" & mkota(1) & "@cm@"

        ' monst(1) is the question, monst(2) the caption for the single answer in mkota(1), and
        ' monst(3) is empty because there is no second answer.
        Me.monst(1) = "　下の図の長方形ABCDの辺AD上に，∠BEC=∠Rとなる点Eをとるとき，xの値を求めなさい。"
        Me.monst(2) = "xの値"
        Me.monst(3) = ""

        itist(1) = 0

    End Sub
    ''' <summary>
    ''' Builds problem 2: congruent equilateral triangles ABC and DCE on the line BE, with F
    ''' splitting AB as m1:m2 and line FE crossing AC at G and DC at H. It stores GC and the ratio
    ''' FG:GH:HE as answers.
    ''' </summary>
    Public Sub Monq12()

        monnum = 2

        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)

        PictureBox3.Image = img3

        Dim ax(10) As Integer
        Dim ay(10) As Integer
        Dim xx, yy As Integer
        Dim xmax, ymax, xmin, ymin As Integer

        hpen.DashPattern = New Single() {5, 5, 5, 5}

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim len As Integer

        Select Case rnd.Next(0, 6)
            Case 0
                len = 15
            Case 1
                len = 20
            Case 2
                len = 25
            Case 3
                len = 30
            Case 4
                len = 40
            Case 5
                len = 50
        End Select

        ' Index meaning: 1=B, 2=C, 3=E, 4=A, 5=D. BC and CE are both 250, and A sits 125√3 above
        ' BE over the middle of BC, so both triangles have side 250. ay(4) rounds to 283.
        ax(1) = 50
        ay(1) = 500

        ax(2) = 500 - 200
        ay(2) = 500

        ax(3) = 500 + 50
        ay(3) = 500

        ax(4) = 50 + 125
        ay(4) = 500 - 125 * Math.Sqrt(3)

        ax(5) = ax(4) + 250
        ay(5) = ay(4)

        xmax = ax(1)
        xmin = ax(1)
        ymax = ay(1)
        ymin = ay(1)

        For i As Integer = 2 To 5
            If ax(i) > xmax Then
                xmax = ax(i)
            End If

            If ax(i) < xmin Then
                xmin = ax(i)
            End If

            If ay(i) > ymax Then
                ymax = ay(i)
            End If

            If ay(i) < ymin Then
                ymin = ay(i)
            End If
        Next

        xx = (xmax + xmin) / 2
        yy = (ymax + ymin) / 2

        ' The box centre is moved to (300,380), a little below the middle of the 600-pixel area.
        For i As Integer = 1 To 5
            ax(i) = ax(i) - (xx - 300)
            ay(i) = ay(i) - (yy - 380)
        Next

        pg.DrawLine(pen2b, ax(1), ay(1), ax(3), ay(3))
        pg.DrawLine(pen2b, ax(1), ay(1), ax(4), ay(4))
        pg.DrawLine(pen2b, ax(2), ay(2), ax(4), ay(4))
        pg.DrawLine(pen2b, ax(5), ay(5), ax(2), ay(2))
        pg.DrawLine(pen2b, ax(5), ay(5), ax(3), ay(3))

        pg.DrawString("A", fntc, Brushes.Black, ax(4) - 20, ay(4) - 40)
        pg.DrawString("B", fntc, Brushes.Black, ax(1) - 20, ay(1))
        pg.DrawString("C", fntc, Brushes.Black, ax(2) - 20, ay(2))
        pg.DrawString("D", fntc, Brushes.Black, ax(5) - 20, ay(5) - 40)
        pg.DrawString("E", fntc, Brushes.Black, ax(3) - 20, ay(3))

        Dim m1, m2, m3 As Integer

        Dim nn(2) As Integer

        Dim bn As Integer
        Dim bt As Integer

        ' Each case makes m3 a multiple of m1+m2 (4, 5, 5, 7, 7, 8 or 10, times 1..4). m3 is the
        ' length written on BC.
        Select Case rnd.Next(0, 7)
            Case 0
                m1 = 1
                m2 = 3
                m3 = 4 * rnd.Next(1, 5)
            Case 1
                m1 = 1
                m2 = 4
                m3 = 5 * rnd.Next(1, 5)
            Case 2
                m1 = 2
                m2 = 3
                m3 = 5 * rnd.Next(1, 5)
            Case 3
                m1 = 2
                m2 = 5
                m3 = 7 * rnd.Next(1, 5)
            Case 4
                m1 = 3
                m2 = 4
                m3 = 7 * rnd.Next(1, 5)
            Case 5
                m1 = 3
                m2 = 5
                m3 = 8 * rnd.Next(1, 5)
            Case 6
                m1 = 3
                m2 = 7
                m3 = 10 * rnd.Next(1, 5)
        End Select

        Senatai(ax(1), ay(1), ax(2), ay(2), len, 1, m3.ToString, True, 2, True)

        ' F moves from A toward B by m1/(m1+m2) of AB. Example: m1=1 and m2=3 take a quarter of
        ' the 125-pixel horizontal run, about 31 pixels.
        ax(6) = ax(4) - (((ax(4) - ax(1)) * m1) / (m1 + m2))
        ay(6) = ay(4) + (((ay(1) - ay(4)) * m1) / (m1 + m2))

        ' The first call's result is used as G and the second as H, the points the question names
        ' as where FE meets AC and DC.
        nn = Kouten(ax(6), ay(6), ax(3), ay(3), ax(4), ay(4), ax(2), ay(2))
        ax(7) = nn(1)
        ay(7) = nn(2)

        nn = Kouten(ax(6), ay(6), ax(3), ay(3), ax(5), ay(5), ax(2), ay(2))
        ax(8) = nn(1)
        ay(8) = nn(2)

        pg.DrawString("F", fntc, Brushes.Black, ax(6) - 25, ay(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, ax(7) - 5, ay(7) - 30)
        pg.DrawString("H", fntc, Brushes.Black, ax(8) - 25, ay(8) - 40)

        pg.DrawLine(pen2b, ax(6), ay(6), ax(3), ay(3))

        Senatai(ax(7), ay(7), ax(2), ay(2), len, 1, "x", False, 2, True)

        Dim bk1, bk2 As Integer

        ' GC = m3·m2/(2m1+m2): Menelaus on triangle ABC with F, G, E and BE = 2·EC gives CG:GA =
        ' m2:2m1. The common factor m1+m2 is removed by the divisor loop. Example: m1=1, m2=3,
        ' m3=8 give 96/20, reduced by 4 to 24/5.
        bk1 = m3 * m2 * (m1 + m2)
        bk2 = (m1 + m2) * (2 * m1 + m2)

        Dim ke As Integer

        ke = 1

        For i As Integer = 1 To 500
            If bk1 Mod i = 0 And bk2 Mod i = 0 Then
                ke = i
            End If
        Next

        bk1 = bk1 / ke
        bk2 = bk2 / ke

        If bk2 = 1 Then
            mkota(1) = bk1.ToString
        Else
            mkota(1) = "#" & bk1.ToString & "/" & bk2.ToString & "#"
        End If

        mkota(1) = "GC=" & mkota(1) & "@cm@"

        ' The three ratio terms are divided by their largest common divisor up to 500. Example:
        ' m1=3, m2=4 give 6:4:10 and then 3:2:5, while m1=1, m2=3 stay at 2:3:5.
        bn = 2 * m1
        bt = m2

        Dim bhr As Integer

        bhr = 2 * m1 + m2

        ke = 1

        For i As Integer = 1 To 500
            If bn Mod i = 0 And bt Mod i = 0 And bhr Mod i = 0 Then
                ke = i
            End If
        Next

        bn = bn / ke
        bt = bt / ke
        bhr = bhr / ke

        mkota(2) = "FG:GH:HE=" & bn.ToString & ":" & bt.ToString & ":" & bhr.ToString

        '        問4.合同な正三角形△ABCと△DCEで,点B,C,Eが一直線上にある。
        Me.monst(1) = "　合同な正三角形△ABCと△DCEで，点B,C,Eが一直線上にある。" &
        "AF:FB=" & m1.ToString & ":" & m2.ToString &
        "で，直線FEと辺AC，DCとの交点をG,Hとするとき，" &
        "GCの長さとFG:GH:HEの比を求めなさい。"

        ' Captions for the two answers, mkota(1) (length GC) and mkota(2) (ratio).
        Me.monst(2) = "GCの長さ"
        Me.monst(3) = "比"

    End Sub

End Class
