' Draws a dashed, gently curved arc from point A to point B on the shared graphics surface pg,
' writes a label beside its bulge, and returns the length of AB; it also finds where two lines,
' each given by two points, cross. Senatai derives every curve point and the label anchor from the
' direction and length of AB. It draws the label text first and the spline last. It relies on the
' form's pens and fonts (npen, pen2b, fnt1, fntcc) being set up before it is called. Kouten uses
' none of that drawing state and works only from its eight Integer coordinates.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class Form81
    Inherits Form

    ''' <summary>
    ''' Any modori other than 0 to 3 draws no label and returns 0, because the function's return
    ''' variable is never assigned; the curve is still drawn when write is True.
    ''' </summary>
    Function Senatai(ax As Integer, ay As Integer, bx As Integer, by As Integer,
                 bai As Integer, syurui As Integer, sh As String, sen As Boolean,
                 modori As Integer, write As Boolean) As Integer

        '** 関数　任意 AからBに直線を引き、その直線に対して一定の角度のところにA'とB'をとり、さらにAA'とBB'とに沿った弦で結ぶ。ただし、この関数はゲームの矢印から発想        ' axは始点X座標、 ayは始点Y座標　、bxは終点X座標、byは終点Y座標　、baiは倍率
        '** syuruiはタイプ名　1=矢印の下側のカーブ　それ以外＝矢印の上側のカーブ、　shは設問（数字）名、senはセンチメートルの表示スイッチ、
        '**modoriは表示と戻り値の形式, writeは作図するかどうかのスイッチ　Trueなら作図する　戻り値はABの長さ（modoriが0,1のときはbai(倍率)で割った数字）

        Dim x0 As Integer, y0 As Integer

        Dim ax1 As Integer, ax2 As Integer, ax3 As Integer, ax5 As Integer, bx2 As Integer, bx3 As Integer, bx4 As Integer, bx5 As Integer
        Dim ay1 As Integer, ay2 As Integer, ay3 As Integer, ay5 As Integer, by2 As Integer, by3 As Integer, by4 As Integer, by5 As Integer
        Dim senx As Integer, seny As Integer
        Dim angle As Single         ' 角度θ
        Dim angle2 As Single        ' 角度θ
        Dim angle3 As Single        ' 角度θ
        Dim len1 As Integer
        Dim len2 As Integer
        Dim len3 As Integer
        Dim len4 As Integer
        Dim haba As Integer             '表示文字列の幅
        Dim ofsx As Integer
        Dim keta As Integer

        Dim mozi As String              '表示文字列
        Dim moz As String
        Dim mozj As String              '表示文字列
        Dim num1 As String
        Dim num2 As String

        Dim i As Integer                '作業用
        Dim a As Integer
        Dim c As Integer
        Dim d As Integer
        Dim k As Integer
        Dim j As Integer
        Dim e As Integer
        Dim f As Integer
        Dim g As Integer
        Dim h As Integer

        Dim midpx As Integer

        Dim midpy As Integer

        ' The division yields a Double that is rounded to Integer on assignment, so the midpoint
        ' can be off by half a pixel.
        midpx = (ax + bx) / 2
        midpy = (ay + by) / 2

        ' The pattern is 4 pixels on, 4 off; it is set on the shared npen and stays set after this
        ' call returns.
        npen.DashPattern = {4.0F, 4.0F, 4.0F, 4.0F}

        ' Direction of AB in degrees, measured in screen coordinates where y grows downward; Atan2
        ' keeps the correct quadrant for every direction.
        angle = Math.Atan2(by - ay, bx - ax) * 180 / Math.PI

        ' len1 is rounded to whole pixels, and len2 to len4 are 1/7, 2/7 and 3/7 of it; for
        ' A(0,0), B(280,0) they are 280, 40, 80 and 120.
        len1 = Math.Sqrt((ax - bx) ^ 2 + (ay - by) ^ 2)

        len2 = len1 / 7

        len3 = len1 * 2 / 7

        len4 = len1 * 3 / 7

        ' Fixed offsets of 80 and 110 make short segments bend more steeply: for len1 = 280,
        ' angle2 is about 15.9° and angle3 about 21.4°, and a zero-length segment gives 90°.
        angle2 = System.Math.Abs(Math.Atan2(80, len1) * 180 / Math.PI)

        angle3 = System.Math.Abs(Math.Atan2(110, len1) * 180 / Math.PI)

        If syurui = 1 Then

            ' Three control points walk out from A at 1/7, 2/7 and 3/7 of the length, turned off
            ' AB by 1.5, 1.2 and 1 times angle2, so the arc rises steeply near A and flattens
            ' toward the middle.
            ax1 = ax + len2 * Math.Cos((angle + angle2 * 1.5) / 180 * Math.PI)
            ay1 = ay + len2 * Math.Sin((angle + angle2 * 1.5) / 180 * Math.PI)
            ax2 = ax + len3 * Math.Cos((angle + angle2 * 1.2) / 180 * Math.PI)
            ay2 = ay + len3 * Math.Sin((angle + angle2 * 1.2) / 180 * Math.PI)
            ax3 = ax + len4 * Math.Cos((angle + angle2 * 1) / 180 * Math.PI)
            ay3 = ay + len4 * Math.Sin((angle + angle2 * 1) / 180 * Math.PI)

            ' 180 + angle points from B back toward A, and the turn has the opposite sign to the A
            ' side, so the B half mirrors the A half and both bulge to the same side of AB.
            bx4 = bx + len4 * Math.Cos((180 + angle - angle2 * 1) / 180 * Math.PI)
            by4 = by + len4 * Math.Sin((180 + angle - angle2 * 1) / 180 * Math.PI)
            bx3 = bx + len3 * Math.Cos((180 + angle - angle2 * 1.2) / 180 * Math.PI)
            by3 = by + len3 * Math.Sin((180 + angle - angle2 * 1.2) / 180 * Math.PI)
            bx2 = bx + len2 * Math.Cos((180 + angle - angle2 * 1.5) / 180 * Math.PI)
            by2 = by + len2 * Math.Sin((180 + angle - angle2 * 1.5) / 180 * Math.PI)

            ' These two helper points use the larger angle3, so they sit farther out than the
            ' curve; they are never drawn and only position the label.
            ax5 = ax + len4 * Math.Cos((angle + angle3 * 1) / 180 * Math.PI)
            ay5 = ay + len4 * Math.Sin((angle + angle3 * 1) / 180 * Math.PI)

            bx5 = bx + len4 * Math.Cos((180 + angle - angle3 * 1) / 180 * Math.PI)
            by5 = by + len4 * Math.Sin((180 + angle - angle3 * 1) / 180 * Math.PI)

        Else

            ' Same construction with every turn reversed, which mirrors the whole arc to the other
            ' side of AB.
            ax1 = ax + len2 * Math.Cos((angle - angle2 * 1.5) / 180 * Math.PI)
            ay1 = ay + len2 * Math.Sin((angle - angle2 * 1.5) / 180 * Math.PI)
            ax2 = ax + len3 * Math.Cos((angle - angle2 * 1.2) / 180 * Math.PI)
            ay2 = ay + len3 * Math.Sin((angle - angle2 * 1.2) / 180 * Math.PI)
            ax3 = ax + len4 * Math.Cos((angle - angle2 * 1) / 180 * Math.PI)
            ay3 = ay + len4 * Math.Sin((angle - angle2 * 1) / 180 * Math.PI)

            bx4 = bx + len4 * Math.Cos((180 + angle + angle2 * 1) / 180 * Math.PI)
            by4 = by + len4 * Math.Sin((180 + angle + angle2 * 1) / 180 * Math.PI)
            bx3 = bx + len3 * Math.Cos((180 + angle + angle2 * 1.2) / 180 * Math.PI)
            by3 = by + len3 * Math.Sin((180 + angle + angle2 * 1.2) / 180 * Math.PI)
            bx2 = bx + len2 * Math.Cos((180 + angle + angle2 * 1.5) / 180 * Math.PI)
            by2 = by + len2 * Math.Sin((180 + angle + angle2 * 1.5) / 180 * Math.PI)

            ax5 = ax + len4 * Math.Cos((angle - angle3 * 1) / 180 * Math.PI)
            ay5 = ay + len4 * Math.Sin((angle - angle3 * 1) / 180 * Math.PI)

            bx5 = bx + len4 * Math.Cos((180 + angle + angle3 * 1) / 180 * Math.PI)
            by5 = by + len4 * Math.Sin((180 + angle + angle3 * 1) / 180 * Math.PI)


        End If

        ' The label anchor is the midpoint of the two helper points. For len1 = 280 it lies about
        ' 44 pixels off AB, while the curve's peak is about 33 pixels off.
        senx = (ax5 + bx5) / 2
        seny = (ay5 + by5) / 2

        ' 1000 is the squared distance, so the test catches anchors within about 31.6 pixels of
        ' AB's midpoint, as on short segments; only the x offset is stretched by 1.8.
        If (senx - midpx) ^ 2 + (seny - midpy) ^ 2 < 1000 Then
            senx = (senx - midpx) * 1.8 + midpx
        End If

        ' This shift is undone later for letter labels in cases 0 and 2 and for every label in
        ' case 1, but it stays for case 3 and for other labels in cases 0 and 2.
        If syurui = 1 Then
            senx = senx - 20                  '表示位置を修正
        Else
            senx = senx + 20                  '表示位置を修正
        End If

        mozi = ""

        Select Case modori
            '0=文字列shを表示　戻り値は長さ÷倍率, 1=計算した長さを表示　戻り値は長さ÷倍率
            '2=文字列shを表示（分数可）　戻り値は長さ, 3=計算した長さを表示　戻り値は長さ
            Case 0
                moz = sh
                If sen Then mozi = "cm"
                mozj = moz + mozi
                ' Half the estimated text width at 15 pixels per character, used to centre the
                ' label; "12cm" gives 30.
                haba = mozj.Length / 2 * 15
                If write = True Then

                    ' A label that sorts from "a" up to before "{" (the character after "z") is
                    ' drawn in fntcc, 6 pixels higher, with the earlier ±20 shift taken back.
                    If sh >= "a" And moz < "{" Then
                        If syurui = 1 Then
                            senx = senx + 20                  '表示位置を修正
                        Else
                            senx = senx - 20                  '表示位置を修正
                        End If
                        pg.DrawString(moz, fntcc, Brushes.Black, senx - haba, seny - 18)
                        pg.DrawString(mozi, fnt1, Brushes.Black, senx - haba + moz.Length * 15 + 2, seny - 12)

                    Else
                        moz = sh
                        x0 = senx - haba
                        ' len2 and len3 are reused here as x positions; this is harmless because
                        ' all curve points were computed from them earlier.
                        len2 = 0
                        len3 = 0

                        For i = 1 To moz.Length
                            ' Characters advance 14 pixels and "√" takes 5 more; len2 records
                            ' where the overbar starts, so only the last "√" in the label gets a
                            ' bar.
                            If VB.Left(moz, 1) = "√" Then
                                pg.DrawString("√", fnt1, Brushes.Black, x0, seny - 12)
                                x0 = x0 + 14 + 5
                                len2 = x0
                            Else
                                pg.DrawString(VB.Left(moz, 1), fnt1, Brushes.Black, x0, seny - 12)
                                x0 = x0 + 14
                            End If
                            moz = moz.Substring(1)
                        Next
                        len3 = x0 + 7
                        If len2 <> 0 Then
                            ' The overbar runs from just after the last "√" to 7 pixels past the
                            ' final character.
                            pg.DrawLine(pen2b, len2, seny - 12 + 2, len3, seny - 12 + 1)
                        End If

                        pg.DrawString(mozi, fnt1, Brushes.Black, x0 + 5, seny - 12)
                    End If

                End If

                ' Assigning the Double quotient to the Integer result rounds it; a bai of 0 makes
                ' that conversion throw OverflowException.
                Senatai = len1 / bai

            Case 1

                ' Math.Round rounds halves to even, so 2.5 shows as 2 and 3.5 as 4.
                moz = Math.Round(len1 / bai).ToString()

                If sen = True Then
                    mozi = "cm"
                End If

                mozj = moz & mozi
                haba = mozj.Length / 2 * 15
                If write = True Then
                    If syurui = 1 Then
                        ' Case 1 takes back the ±20 shift for every label, so its number sits on
                        ' the anchor itself.
                        senx = senx + 20                  '表示位置を修正
                    Else
                        senx = senx - 20                  '表示位置を修正
                    End If
                    If moz >= "a" And moz < "{" Then
                        pg.DrawString(moz, fntcc, Brushes.Black, senx - haba, seny - 18)
                        pg.DrawString(mozi, fnt1, Brushes.Black, senx - haba + moz.Length * 15 + 2, seny - 12)
                    Else
                        pg.DrawString(moz, fnt1, Brushes.Black, senx - haba, seny - 12)
                        pg.DrawString(mozi, fnt1, Brushes.Black, senx - haba + moz.Length * 15, seny - 12)
                    End If
                End If

                Senatai = len1 / bai

            Case 2

                moz = sh
                If sen Then
                    mozi = "cm"
                End If
                mozj = moz + mozi

                haba = mozj.Length / 2 * 15

                If write = True Then

                    ' 分数を表示する可能性のある文字列を表示する

                    If VB.Left(moz, 1) = "#" Then
                        ' A label of the form "#numerator/denominator#" is drawn as a stacked
                        ' fraction. For "#3/4#", num1 becomes "3" and num2 becomes "4"; then "3"
                        ' is drawn above, "4" below and an 18-pixel bar between. Local variables
                        ' start at 0, so ofsx is 0 here.
                        moz = sh
                        x0 = senx - haba
                        y0 = seny - 20 + 11
                        moz = moz.Remove(0, 1) + " "

                        ' Both "/" and the closing "#" must be present; if either is missing,
                        ' IndexOf gives -1 and VB.Left then throws ArgumentException.
                        a = moz.IndexOf("/")

                        num1 = VB.Left(moz, a)
                        moz = moz.Remove(0, a + 1) + "   　  "
                        a = moz.IndexOf("#")

                        num2 = VB.Left(moz, a)
                        moz = moz.Remove(0, a) + "    　 "

                        ' A zero numerator is drawn as a plain "0" with no bar.
                        If num1 = "0" Then
                            pg.DrawString("0", fnt1, Brushes.Black, (x0 + ofsx), (y0))
                            ofsx = ofsx + 15
                            keta = keta + 1
                        Else
                            ' A denominator of 1 is drawn as the numerator alone, as a whole
                            ' number.
                            If num2 = "1" Then
                                pg.DrawString(num1, fnt1, Brushes.Black, x0 + ofsx, y0)
                                ofsx = ofsx + num1.Length * 15
                                keta = keta + num1.Length
                            Else
                                ' A shorter numerator is pushed right by 7 pixels per missing
                                ' digit so it sits centred over the denominator.
                                If num1.Length < num2.Length Then
                                    k = (num2.Length - num1.Length) * 7
                                    pg.DrawString(num1, fnt1, Brushes.Black, x0 + ofsx + 5 + k, y0 - 13)
                                    pg.DrawString(num2, fnt1, Brushes.Black, x0 + ofsx + 5, 23 + y0 - 12)
                                    h = (num2.Length * 13) + 5
                                    pg.DrawLine(pen2b, x0 + ofsx + 5, 25 + y0 - 12, x0 + ofsx + h + 7, 25 + y0 - 12)
                                    keta = keta + num2.Length + 1
                                Else
                                    ' The numerator is drawn character by character so that a "√"
                                    ' in it gets an overbar. d widens the fraction bar by 6 and g
                                    ' moves the denominator 2 pixels right whenever a root
                                    ' appears.
                                    k = (num1.Length - num2.Length) * 7
                                    c = x0 + ofsx + 5
                                    d = 0
                                    e = 0
                                    f = 0
                                    g = 0
                                    For j = 0 To num1.Length - 1
                                        If num1.Substring(j, 1) = "√" Then
                                            pg.DrawString("√", fnt1, Brushes.Black, (c), (y0 - 12))
                                            e = c + 15 + 5
                                            c = c + 15 + 2
                                            d = 6
                                            g = 2
                                        Else
                                            pg.DrawString(num1.Substring(j, 1), fnt1, Brushes.Black, c, y0 - 13)
                                            c = c + 14
                                        End If
                                    Next
                                    If d = 6 Then
                                        f = c + 5
                                        pg.DrawLine(pen2b, e, y0 - 10, f, y0 - 10)
                                    End If
                                    pg.DrawString(num2, fnt1, Brushes.Black, x0 + ofsx + 5 + k + g, 23 + y0 - 12)
                                    ' The fraction bar allows 13 pixels per numerator character
                                    ' plus padding, so it covers the wider of the two numbers in
                                    ' this branch.
                                    h = (num1.Length * 13) + 5

                                    pg.DrawLine(pen2b, x0 + ofsx + 5, 25 + y0 - 12, x0 + ofsx + h + 7 + d, 25 + y0 - 12)

                                End If
                            End If
                        End If
                        If sen = True Then
                            pg.DrawString(mozi, fnt1, Brushes.Black, x0 + ofsx + h + 7 + d + 5, (seny - 12))
                        End If
                    Else

                        If sh >= "a" And moz < "{" Then     ' アルファベットの場合
                            If syurui = 1 Then
                                senx = senx + 20                  '表示位置を修正
                            Else
                                senx = senx - 20                  '表示位置を修正
                            End If
                            pg.DrawString(moz, fntcc, Brushes.Black, senx - haba, seny - 18)
                            pg.DrawString(mozi, fnt1, Brushes.Black, senx - haba + moz.Length * 15 + 2, seny - 12)
                        Else                         'moz>"{"　アルファベット以外の通常の文字列を処理する

                            moz = sh
                            x0 = senx - haba
                            len2 = 0
                            len3 = 0

                            For i = 1 To moz.Length
                                If VB.Left(moz, 1) = "√" Then
                                    pg.DrawString("√", fnt1, Brushes.Black, x0, seny - 12)
                                    x0 = x0 + 14 + 5
                                    len2 = x0
                                Else
                                    pg.DrawString(VB.Left(moz, 1), fnt1, Brushes.Black, x0, seny - 12)
                                    x0 = x0 + 14
                                End If
                                moz = moz.Substring(1)
                            Next
                            len3 = x0 + 7
                            If len2 <> 0 Then        ' 文字列の中途に√記号が来る場合
                                pg.DrawLine(pen2b, len2, seny - 12 + 2, len3, seny - 12 + 1)
                            End If

                            If sen Then
                                pg.DrawString(mozi, fnt1, Brushes.Black, x0 + 5, seny - 12)
                            End If
                        End If
                    End If
                End If

                ' Cases 2 and 3 return the raw pixel length without dividing by bai, although case
                ' 3 still shows the scaled value.
                Senatai = len1

            Case 3

                moz = Math.Round(len1 / bai).ToString()
                If sen = True Then mozi = "cm"

                mozj = moz + mozi
                haba = mozj.Length / 2 * 15

                If write = True Then

                    ' Case 3 keeps the earlier ±20 shift, so its number is drawn slightly off the
                    ' anchor.
                    If moz >= "a" And moz < "{" Then
                        pg.DrawString(moz, fntcc, Brushes.Black, senx - haba, seny - 18)
                        pg.DrawString(mozi, fnt1, Brushes.Black, senx - haba + moz.Length * 15 + 2, seny - 12)
                    Else
                        pg.DrawString(moz, fnt1, Brushes.Black, senx - haba, seny - 12)
                        pg.DrawString(mozi, fnt1, Brushes.Black, senx - haba + moz.Length * 15, seny - 12)
                    End If
                End If

                Senatai = len1

        End Select

        If write = True Then

            Dim P0 As New Point(ax, ay)
            Dim P1 As New Point(ax1, ay1)
            Dim P2 As New Point(ax2, ay2)
            Dim P3 As New Point(ax3, ay3)
            Dim P4 As New Point(bx4, by4)
            Dim P5 As New Point(bx3, by3)
            Dim P6 As New Point(bx2, by2)
            Dim P7 As New Point(bx, by)
            ' The order is A, the three points near A, the three points near B from the middle
            ' outward, then B, so the spline runs continuously from A to B.
            Dim points() As Point = {P0, P1, P2, P3, P4, P5, P6, P7}


            ' A tension of 0.2 keeps the cardinal spline close to straight segments between the
            ' points; it is drawn after the label, so the arc lies over any overlapping text.
            pg.DrawCurve(npen, points, 0.2)

        End If

        Return Senatai

    End Function

    ''' <summary>
    ''' The two lines are treated as infinite, so the crossing point may lie outside both segments.
    ''' The result has three elements: index 0 is always 0, and indices 1 and 2 hold x and y.
    ''' </summary>
    Function Kouten(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, x4 As Integer, y4 As Integer) As Integer()
        Dim kt() As Integer = New Integer(2) {}              '戻り値を含む配列の宣言

        Dim kx As Integer                               '交点座標
        Dim ky As Integer
        Dim n As Integer
        Dim k As Integer
        Dim test As Boolean
        test = False

        Dim kasu As Integer, bunbo As Integer           '最初に計算式を解く方法
        If test = True Then
            bunbo = (y2 - y1) * (x4 - x3) - (y4 - y3) * (x2 - x1)
            kasu = (x2 - x1) * (x4 - x3) * (y3 - y1) + (y2 - y1) * (x4 - x3) * x1 - (y4 - y3) * (x2 - x1) * x3
            kx = kasu / bunbo
            If x1 <> x2 Then
                ky = (y2 - y1) * (kx - x1) / (x2 - x1) + y1
            Else
                ky = (y4 - y3) * (kx - x3) / (x4 - x3) + y3
            End If
        Else
            ' This is the result of cross-multiplying the two line equations, with no slope
            ' division, so vertical lines work. For (0,0)-(10,10) and (0,10)-(10,0): n = 200, k =
            ' 1000, so kx = 5.
            n = (y2 - y1) * (x4 - x3) - (y4 - y3) * (x2 - x1)
            ' All products are Integer arithmetic, which is overflow-checked, so large coordinates
            ' can throw OverflowException when three differences are multiplied.
            k = (y3 - y2) * (x2 - x1) * (x4 - x3) + x2 * (y2 - y1) * (x4 - x3) - x3 * (y4 - y3) * (x2 - x1)
            ' Parallel lines make n zero and have no intersection: the array comes back all 0.
            ' Otherwise the quotient is rounded half to even, not truncated.
            If n = 0 Then Return kt
            kx = k / n
            ' This k is exactly -n, so it cannot be zero once the parallel case has returned. In
            ' the same example k = -200 and n = -1000, giving ky = 5.
            k = (x2 - x1) * (y4 - y3) - (x4 - x3) * (y2 - y1)
            n = (x3 - x2) * (y2 - y1) * (y4 - y3) + y2 * (x2 - x1) * (y4 - y3) - y3 * (x4 - x3) * (y2 - y1)
            ky = n / k
        End If

        '     x1 = x2, x3 = x4なら　共に直線 x=x1=x2, x=x3=x4
        '   y1 = y2, y3 = y4なら　共に直線 y=y1=y2, Y=y3=y4


        kt(1) = kx              '戻り値　拡張された配列に値を入れる
        kt(2) = ky              '　kx,kyは交点座標

        Return kt

    End Function

End Class
