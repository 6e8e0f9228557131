' Draws a dashed, bowed arc beside the straight segment from a to b, and writes a length label
' near the arc's crest. The label can be a number, a letter, a root expression or a stacked
' fraction. All drawing goes onto the shared graphics object pg, using the shared pens and fonts.
' Senatailong does the geometry, the label and the arc in one call, and modori chooses both the
' label source and the return value. Senlonghyouji and Senhyouji repeat only its label-anchor
' geometry, with a 170 or 110 tangent, and return the anchor so a caller can place text itself.
' syurui 1 puts everything on the positive-angle side of the a-to-b direction, and any other value
' puts it on the opposite side.
Partial Public Class Form81
    Inherits System.Windows.Forms.Form

    '強線　戻り値は等分数  400*n+1  modori　0=分数　1=分数 2=等分数  3=等分数
    Public Function Senatailong(ByVal ax As Integer, ByVal ay As Integer, ByVal bx As Integer, ByVal by As Integer,
                           ByVal bai As Integer, ByVal syurui As Integer, ByVal sh As String, ByVal sen As Boolean, ByVal modori As Integer, ByVal write As Boolean) As Integer
        Dim kakudo As Single
        Dim kakudo1 As Single
        Dim mozi As String
        Dim mozi1 As String
        Dim mozi2 As String
        Dim x0, x1, x2, x3, x4, x5, x6, x7, y0, y1, y2, y3, y4, y5, y6, y7 As Integer
        Dim atai As String
        Dim i As Integer
        Dim naga1, naga2, goukei, naga2a, naga2b, yoko3, yoko4 As Integer
        Dim buncpy As String
        Dim cpy As String
        Dim cpytenlong As Integer
        Dim replong, replong_x, replong_y As Integer
        Dim xxa, n, xxxa, nnn As Integer
        Dim zp, zp2, zp3 As Integer
        Dim kd As Single
        Dim ln As Integer
        Dim pgx, pgy As Integer

        ' Integer assignment rounds half to even: ax=0, bx=1 gives 0, while ax=1, bx=2 gives 2.
        ' The midpoint is used only for the label-crowding test.
        pgx = (ax + bx) / 2   '中心点
        pgy = (ay + by) / 2   '中心点

        ' npen is shared, and this runs on every call even when write is False, so any later
        ' drawing with npen stays dashed.
        npen.DashPattern = New Single() {4, 4, 4, 4} '点感覚が４点に変更強線

        ' Direction from a to b in degrees, in (-180, 180]. Every turn angle below is added to or
        ' subtracted from it.
        kakudo = Math.Atan2(by - ay, bx - ax) * 180 / Math.PI
        ' The length is rounded to a whole pixel. It sets the arc spacing, the printed number and
        ' the return value.
        ln = Math.Sqrt((ax - bx) ^ 2 + (ay - by) ^ 2) '長さ計算（三平方の定理）
        ' Control points sit at 1/7, 2/7 and 3/7 of the length from each end. For ln=700 those
        ' distances are 100, 200 and 300.
        zp = ln / 7
        zp2 = ln * 2 / 7
        zp3 = ln * 3 / 7
        ' kd is the angle whose tangent is 150/ln, so it shrinks as the line grows and keeps the
        ' bulge height roughly fixed; ln=700 gives about 12.09 degrees. kakudo1 uses 170 and is
        ' slightly larger (about 13.65 degrees at 700), so the label anchor lies beyond the arc.
        kd = Math.Abs(Math.Atan2(150, ln) * 180 / Math.PI)  '長さ150mmの角度
        kakudo1 = Math.Abs(Math.Atan2(170, ln) * 180 / Math.PI) '長さ170mmの角度

        'syurui 1=＞  2=＜  
        If syurui = 1 Then   '＞    large　４ ・・・　16個  3 ・・・　8個
            ' Each point is measured from its own end and turned off the line by 1.5, 1.2 and 1
            ' times kd, moving toward the middle. For ln=700 the sideways offsets are about 31, 50
            ' and 63 pixels, which gives a smooth hump. Points from b use 180+kakudo to look back
            ' along the line, with the turn sign flipped so they stay on the same side.
            x0 = ax + zp * Math.Cos((kakudo + kd * 1.5) / 180 * Math.PI)
            y0 = ay + zp * Math.Sin((kakudo + kd * 1.5) / 180 * Math.PI)
            x1 = ax + zp2 * Math.Cos((kakudo + kd * 1.2) / 180 * Math.PI)
            y1 = ay + zp2 * Math.Sin((kakudo + kd * 1.2) / 180 * Math.PI)
            x2 = ax + zp3 * Math.Cos((kakudo + kd * 1) / 180 * Math.PI)
            y2 = ay + zp3 * Math.Sin((kakudo + kd * 1) / 180 * Math.PI)
            x3 = bx + zp3 * Math.Cos((180 + kakudo - kd * 1) / 180 * Math.PI)
            y3 = by + zp3 * Math.Sin((180 + kakudo - kd * 1) / 180 * Math.PI)
            x4 = bx + zp2 * Math.Cos((180 + kakudo - kd * 1.2) / 180 * Math.PI)
            y4 = by + zp2 * Math.Sin((180 + kakudo - kd * 1.2) / 180 * Math.PI)
            x5 = bx + zp * Math.Cos((180 + kakudo - kd * 1.5) / 180 * Math.PI)
            y5 = by + zp * Math.Sin((180 + kakudo - kd * 1.5) / 180 * Math.PI)

            ' These two points only place the label. They use the same 3/7 distance as x2 and x3
            ' but the larger kakudo1 turn. For a=(0,0), b=(700,0) they come to (292, 71) and (408,
            ' 71).
            x6 = ax + zp3 * Math.Cos((kakudo + kakudo1 * 1) / 180 * Math.PI)
            y6 = ay + zp3 * Math.Sin((kakudo + kakudo1 * 1) / 180 * Math.PI)
            x7 = bx + zp3 * Math.Cos((180 + kakudo - kakudo1 * 1) / 180 * Math.PI)
            y7 = by + zp3 * Math.Sin((180 + kakudo - kakudo1 * 1) / 180 * Math.PI)

        Else
            ' Mirror of the branch above: every turn sign is reversed, so the arc and the label
            ' fall on the other side of the line.
            x0 = ax + zp * Math.Cos((kakudo - kd * 1.5) / 180 * Math.PI)
            y0 = ay + zp * Math.Sin((kakudo - kd * 1.5) / 180 * Math.PI)
            x1 = ax + zp2 * Math.Cos((kakudo - kd * 1.2) / 180 * Math.PI)
            y1 = ay + zp2 * Math.Sin((kakudo - kd * 1.2) / 180 * Math.PI)
            x2 = ax + zp3 * Math.Cos((kakudo - kd * 1) / 180 * Math.PI)
            y2 = ay + zp3 * Math.Sin((kakudo - kd * 1) / 180 * Math.PI)
            x3 = bx + zp3 * Math.Cos((180 + kakudo + kd * 1) / 180 * Math.PI)
            y3 = by + zp3 * Math.Sin((180 + kakudo + kd * 1) / 180 * Math.PI)
            x4 = bx + zp2 * Math.Cos((180 + kakudo + kd * 1.2) / 180 * Math.PI)
            y4 = by + zp2 * Math.Sin((180 + kakudo + kd * 1.2) / 180 * Math.PI)
            x5 = bx + zp * Math.Cos((180 + kakudo + kd * 1.5) / 180 * Math.PI)
            y5 = by + zp * Math.Sin((180 + kakudo + kd * 1.5) / 180 * Math.PI)

            x6 = ax + zp3 * Math.Cos((kakudo - kakudo1 * 1) / 180 * Math.PI) '長さ170mm
            y6 = ay + zp3 * Math.Sin((kakudo - kakudo1 * 1) / 180 * Math.PI) '長さ170mm
            x7 = bx + zp3 * Math.Cos((180 + kakudo + kakudo1 * 1) / 180 * Math.PI) '長さ170mm
            y7 = by + zp3 * Math.Sin((180 + kakudo + kakudo1 * 1) / 180 * Math.PI) '長さ170mm
        End If
        ' The anchor is the midpoint of the two far points; in the horizontal example it is (350,
        ' 71).
        replong_x = (x6 + x7) / 2   '平均位置x
        replong_y = (y6 + y7) / 2   '平均位置y
        ' When the anchor is within about 31.6 pixels of the segment's midpoint (squared distance
        ' under 1000), only its x distance from the midpoint is stretched by 1.8. y is left
        ' unchanged.
        If (replong_x - pgx) ^ 2 + (replong_y - pgy) ^ 2 < 1000 Then replong_x = (replong_x - pgx) * 1.8 + pgx ' 近すぎる時離す。
        ' Side-dependent 20-pixel sideways nudge; the example anchor becomes x=330 for syurui 1.
        ' Cases 0, 1 and 2 undo this nudge for some text styles.
        If syurui = 1 Then replong_x = replong_x - 20 Else replong_x = replong_x + 20
        '――――ここまで

        mozi = ""

        ' modori 0 and 2 print the caller's text sh; 1 and 3 print ln/bai rounded. 0 and 1 return
        ' ln/bai, while 2 and 3 return ln itself. Any other value writes no label and returns 0. A
        ' bai of 0 makes the Integer conversion of ln/bai overflow in cases 0 and 1.
        Select Case modori
            Case 0 '分数の計算に必要な等分数を作る
                mozi1 = sh 'syou
                If sen Then mozi = "cm"   'センチ表示ならcmを代入
                mozi2 = mozi1 + mozi   '数字に単位を付ける
                ' Half the estimated width at 15 pixels per character, used to centre the text on
                ' the anchor. "12cm" gives 30; "5cm" gives 22.5, which rounds to 22.
                naga1 = mozi2.Length / 2 * 15  '数字文字列の長さを求める
                If write = True Then
                    ' Under binary string comparison this holds for text starting with a lowercase
                    ' a to z, since "{" follows "z". Such a label is drawn whole in fntcc, raised
                    ' 6 pixels, after the 20-pixel nudge is undone.
                    If sh >= "a" And mozi1 < "{" Then '数字に単位を付ける
                        If syurui = 1 Then replong_x = replong_x + 20 Else replong_x = replong_x - 20
                        pg.DrawString(mozi1, fntcc, Brushes.Black, replong_x - naga1, replong_y - 18)
                        pg.DrawString(mozi, fnt1, Brushes.Black, replong_x - naga1 + mozi1.Length * 15 + 2, replong_y - 12)
                    Else
                        ' Otherwise the text is drawn one character at a time, 14 pixels apart. A
                        ' "√" takes 19 pixels and records in n where its radicand starts; only the
                        ' last root sign's position is kept.
                        atai = sh
                        xxa = replong_x - naga1  '開始位置計算
                        n = 0
                        nnn = 0
                        ' The loop count is fixed from the starting length. Each pass draws the
                        ' first character and then drops it.
                        For xxxa = 1 To atai.Length
                            If Strings.Left(atai, 1) = "√" Then
                                pg.DrawString("√", fnt1, Brushes.Black, xxa, replong_y - 12)
                                xxa = xxa + 14 + 5
                                n = xxa
                            Else
                                pg.DrawString(Strings.Left(atai, 1), fnt1, Brushes.Black, xxa, replong_y - 12)
                                xxa = xxa + 14
                            End If
                            atai = atai.Substring(1)
                        Next
                        nnn = xxa + 7
                        ' When a root is present, an overline runs from just after the last "√" to
                        ' 7 pixels past the last character, forming the radical's bar.
                        If n <> 0 Then pg.DrawLine(pen2b, n, replong_y - 12 + 2, nnn, replong_y - 12 + 1)
                        pg.DrawString(mozi, fnt1, Brushes.Black, xxa + 5, replong_y - 12) 'ミニセンチ記号
                    End If
                End If
                Senatailong = ln / bai

            Case 1 '分数
                ' Math.Round rounds half to even: ln=700, bai=200 gives 3.5, shown as "4"; ln=500,
                ' bai=200 gives 2.5, shown as "2".
                mozi1 = Math.Round(ln / bai).ToString 'syou
                If sen Then mozi = "cm"   'センチ表示ならcmを代入
                mozi2 = mozi1 + mozi   '数字に単位を付ける
                naga1 = mozi2.Length / 2 * 15  '数字文字列の長さを求める
                If write = True Then
                    ' Undoes the earlier 20-pixel nudge, so the number is centred on the adjusted
                    ' anchor.
                    If syurui = 1 Then replong_x = replong_x + 20 Else replong_x = replong_x - 20
                    ' This is the same letter test as case 0, but for a digit string it is false,
                    ' so the plain fnt1 branch runs.
                    If mozi1 >= "a" And mozi1 < "{" Then '数字に単位を付ける
                        pg.DrawString(mozi1, fntcc, Brushes.Black, replong_x - naga1, replong_y - 18)
                        pg.DrawString(mozi, fnt1, Brushes.Black, replong_x - naga1 + mozi1.Length * 15 + 2, replong_y - 12)
                    Else
                        pg.DrawString(mozi1, fnt1, Brushes.Black, replong_x - naga1, replong_y - 12)
                        pg.DrawString(mozi, fnt1, Brushes.Black, replong_x - naga1 + mozi1.Length * 15, replong_y - 12)
                    End If
                End If
                Senatailong = ln / bai

            Case 2 '分数　長文の分数計算
                mozi1 = sh 'syou
                If sen Then mozi = "cm"   'センチ表示ならcmを代入
                mozi2 = mozi1 + mozi   '数字に単位を付ける
                naga1 = mozi2.Length / 2 * 15  '数字文字列の長さを求める
                If write = True Then
                    ' Text starting with "#" is a stacked fraction written as
                    ' "#numerator/denominator#". The centring width above still counts every raw
                    ' character, including the marks.
                    If Strings.Left(mozi1, 1) = "#" Then  '長い分数計算
                        atai = sh
                        xxa = replong_x - naga1 '開始位置計算
                        ' yoko4 is 9 pixels above the anchor. Numerators go 12 or 13 pixels above
                        ' it and denominators 11 below.
                        yoko4 = replong_y - 20 + 11
                        xxxa = 0
                        nnn = 0
                        atai = atai.Remove(0, 1) + " " '＃を消す。
                        ' Needs a "/" and, after it, a closing "#": "#3/4#" yields cpy "3" and
                        ' buncpy "4". If either mark is missing, IndexOf returns -1 and
                        ' Strings.Left throws.
                        replong = atai.IndexOf("/")
                        cpy = Strings.Left(atai, replong)   '/までのコピー文字
                        atai = atai.Remove(0, replong + 1) + "   　  "  '/までの＃を消す。
                        replong = atai.IndexOf("#")
                        buncpy = Strings.Left(atai, replong)   '＃までの文字
                        atai = atai.Remove(0, replong) + "    　 " '＃
                        Select Case cpy 'ここでcpy=0だと正しく表示できない
                            ' A zero numerator prints just "0", with no denominator or bar.
                            Case "0" '分子が０だと分母は省く√もしくはA
                                pg.DrawString("0", fnt1, Brushes.Black, xxa + xxxa, yoko4)
                                xxxa = xxxa + 15
                                nnn = nnn + 1
                            Case Else
                                ' A denominator of exactly "1" prints the numerator alone on the
                                ' text line, at 15 pixels per digit.
                                If buncpy = "1" Then  '分母が１だと分子のみの表示にする。分母と分子の位置１５　53/1
                                    pg.DrawString(cpy, fnt1, Brushes.Black, xxa + xxxa, yoko4) '分子
                                    xxxa = xxxa + (cpy.Length * 15) '15=数字一つの長さ
                                    nnn = nnn + cpy.Length '数字の桁数を求める
                                Else
                                    ' Shorter numerator, e.g. "#3/12#": the numerator is pushed
                                    ' right 7 pixels per missing digit (7 here). The denominator
                                    ' starts at xxa+5, and the bar ends 13 pixels per denominator
                                    ' digit plus 12 past xxa, here spanning xxa+5 to xxa+38.
                                    If cpy.Length < buncpy.Length Then '分子忰さい場合　43/51
                                        replong = (buncpy.Length - cpy.Length) * 7 '桁数の差に７を掛ける。桁数が多いほど広がる。
                                        pg.DrawString(cpy, fnt1, Brushes.Black, xxa + xxxa + 5 + replong, yoko4 - 13)
                                        pg.DrawString(buncpy, fnt1, Brushes.Black, xxa + xxxa + 5, 23 + yoko4 - 12)
                                        cpytenlong = (buncpy.Length * 13) + 5
                                        pg.DrawLine(pen2b, xxa + xxxa + 5, 25 + yoko4 - 12, xxa + xxxa + cpytenlong + 7, 25 + yoko4 - 12)  ' pen2bは２つ
                                        nnn = nnn + buncpy.Length + 1
                                    Else '分子多い場合　 123/4
                                        ' Numerator at least as long, e.g. "#123/4#": the
                                        ' denominator is pushed right (3-1)*7 = 14 pixels. The
                                        ' numerator is drawn digit by digit, 14 pixels apart, so a
                                        ' root sign can be set inside it.
                                        replong = (cpy.Length - buncpy.Length) * 7 '桁数の差に７を掛ける。桁数が多いほど広がる。
                                        yoko3 = xxa + xxxa + 5
                                        naga2 = 0
                                        naga2a = 0
                                        naga2b = 0
                                        goukei = 0
                                        For i = 0 To cpy.Length - 1
                                            ' A root sign starts an overline 20 pixels past the
                                            ' sign, widens the bar by naga2 (6) and nudges the
                                            ' denominator right by goukei (2). Only one overline
                                            ' is drawn, from the last root sign to 5 pixels past
                                            ' the numerator.
                                            If cpy.Substring(i, 1) = "√" Then
                                                pg.DrawString("√", fnt1, Brushes.Black, yoko3, yoko4 - 12)
                                                naga2a = yoko3 + 15 + 5 'yoko3=数字の開始位置　　　15=数字の長さ　　 5=3の２倍（平方根のところ隙間）
                                                yoko3 = yoko3 + 15 + 2 '15=数字一つの長さ2=2文字目にすぐ移るため
                                                naga2 = 6    '線が２つある時の場合
                                                goukei = 2
                                            Else
                                                pg.DrawString(cpy.Substring(i, 1), fnt1, Brushes.Black, yoko3, yoko4 - 13)
                                                yoko3 = yoko3 + 14 '14は数字一つの長さ
                                            End If
                                        Next
                                        If naga2 = 6 Then '線が２つある時の場合
                                            naga2b = yoko3 + 5
                                            pg.DrawLine(pen2b, naga2a, yoko4 - 10, naga2b, yoko4 - 10) '１つめの線のみ
                                        End If
                                        pg.DrawString(buncpy, fnt1, Brushes.Black, xxa + xxxa + 5 + replong + goukei, 23 + yoko4 - 12)
                                        ' Bar length follows the numerator, plus 6 pixels when a
                                        ' root is present. For "123" it runs from xxa+5 to xxa+51.
                                        cpytenlong = (cpy.Length * 13) + 5
                                        pg.DrawLine(pen2b, xxa + xxxa + 5, 25 + yoko4 - 12, xxa + xxxa + cpytenlong + 7 + naga2, 25 + yoko4 - 12)  ' pen2bは２つ
                                    End If
                                End If
                        End Select
                        ' cpytenlong and naga2 keep whatever the chosen branch set. In the "0" and
                        ' "/1" cases both are still 0, so the unit follows the drawn digits by 12
                        ' pixels.
                        If sen Then pg.DrawString(mozi, fnt1, Brushes.Black, xxa + xxxa + cpytenlong + 7 + naga2 + 5, replong_y - 12) 'ミニセンチ記号
                    Else
                        ' Non-fraction text is laid out as in case 0, except that the unit is
                        ' drawn only when sen is set.
                        If sh >= "a" And mozi1 < "{" Then '数字に単位を付ける
                            If syurui = 1 Then replong_x = replong_x + 20 Else replong_x = replong_x - 20
                            pg.DrawString(mozi1, fntcc, Brushes.Black, replong_x - naga1, replong_y - 18)
                            pg.DrawString(mozi, fnt1, Brushes.Black, replong_x - naga1 + mozi1.Length * 15 + 2, replong_y - 12)
                        Else
                            atai = sh
                            xxa = replong_x - naga1 '開始位置計算
                            n = 0
                            nnn = 0
                            For xxxa = 1 To atai.Length
                                If Strings.Left(atai, 1) = "√" Then
                                    pg.DrawString("√", fnt1, Brushes.Black, xxa, replong_y - 12)
                                    xxa = xxa + 14 + 5
                                    n = xxa
                                Else
                                    pg.DrawString(Strings.Left(atai, 1), fnt1, Brushes.Black, xxa, replong_y - 12)
                                    xxa = xxa + 14
                                End If
                                atai = atai.Substring(1)
                            Next
                            nnn = xxa + 7
                            If n <> 0 Then pg.DrawLine(pen2b, n, replong_y - 12 + 2, nnn, replong_y - 12 + 1)
                            If sen Then pg.DrawString(mozi, fnt1, Brushes.Black, xxa + 5, replong_y - 12) 'ミニセンチ記号
                        End If
                    End If
                End If
                ' Returns the unscaled pixel length, even though the label shows the caller's
                ' text.
                Senatailong = ln '元の長さを返す

            Case 3 '等分数　長文
                ' Rounded as in case 1, but the 20-pixel nudge is kept, so the number sits
                ' sideways of the anchor.
                mozi1 = Math.Round(ln / bai).ToString 'syou
                If sen Then mozi = "cm"   'センチ表示ならcmを代入
                mozi2 = mozi1 + mozi   '数字に単位を付ける
                naga1 = mozi2.Length / 2 * 15  '数字文字列の長さを求める
                If write = True Then
                    If mozi1 >= "a" And mozi1 < "{" Then '数字に単位を付ける
                        pg.DrawString(mozi1, fntcc, Brushes.Black, replong_x - naga1, replong_y - 18)
                        pg.DrawString(mozi, fnt1, Brushes.Black, replong_x - naga1 + mozi1.Length * 15 + 2, replong_y - 12)
                    Else
                        pg.DrawString(mozi1, fnt1, Brushes.Black, replong_x - naga1, replong_y - 12)
                        pg.DrawString(mozi, fnt1, Brushes.Black, replong_x - naga1 + mozi1.Length * 15, replong_y - 12)
                    End If
                End If
                Senatailong = ln ''元の長さを返す
        End Select
        '△△△繰り返しの時は普通に△△△

        If write = True Then
            '全ての長さを表示  強線   400*n+1  modori　0=分数　1=分数 2=等分数  3=等分数
            Dim points1 As New Point(ax, ay)
            ' The curve passes through a, three points near a, three near b, then b, in that
            ' order. Tension 0.2 keeps the cardinal spline close to straight segments between
            ' those points.
            Dim points2 As New Point(x0, y0)
            Dim points3 As New Point(x1, y1)
            Dim points4 As New Point(x2, y2)
            Dim points5 As New Point(x3, y3)
            Dim points6 As New Point(x4, y4)
            Dim points7 As New Point(x5, y5)
            Dim points8 As New Point(bx, by)
            Dim DrawPoints() As Point = {points1, points2, points3, points4, points5, points6, points7, points8}
            pg.DrawCurve(npen, DrawPoints, 0.2)
        End If
    End Function

    ''' <summary>
    ''' Returns the anchor Senatailong derives from its 170-based points, without the crowding
    ''' stretch or the 20-pixel nudge. Element 0 stays 0, element 1 holds x and element 2 holds y.
    ''' For a=(0,0), b=(700,0) and syurui 1, it returns {0, 350, 71}.
    ''' </summary>
    Public Function Senlonghyouji(ByVal ax As Integer, ByVal ay As Integer, ByVal bx As Integer, ByVal by As Integer, ByVal syurui As Integer) As Integer()
        Dim kakudo As Single
        Dim kakudo2 As Single
        Dim x2, x8, y8, x9, y9, xyz(2) As Integer 'メインプログラムで使用すべき新たな始点終点
        Dim ln As Integer

        '以降に処理の本題

        kakudo = Math.Atan2(by - ay, bx - ax) * 180 / Math.PI   '線の角度

        ' Length and the 3/7 distance are each rounded to whole pixels, matching zp3 in
        ' Senatailong.
        ln = Math.Sqrt((ax - bx) ^ 2 + (ay - by) ^ 2) '長さ計算（三平方の定理）
        x2 = ln * 3 / 7
        kakudo2 = Math.Abs(Math.Atan2(170, ln) * 180 / Math.PI)

        '//////////////////////////////////////////////////標準線は170度と150度。間の170度を省く

        If syurui = 1 Then   '＞    large　４ ・・・　16個  3 ・・・　8個
            x8 = ax + x2 * Math.Cos((kakudo + kakudo2 * 1) / 180 * Math.PI)
            y8 = ay + x2 * Math.Sin((kakudo + kakudo2 * 1) / 180 * Math.PI)
            x9 = bx + x2 * Math.Cos((180 + kakudo - kakudo2 * 1) / 180 * Math.PI)
            y9 = by + x2 * Math.Sin((180 + kakudo - kakudo2 * 1) / 180 * Math.PI)
        Else
            x8 = ax + x2 * Math.Cos((kakudo - kakudo2 * 1) / 180 * Math.PI) '長さ170mm
            y8 = ay + x2 * Math.Sin((kakudo - kakudo2 * 1) / 180 * Math.PI) '長さ170mm
            x9 = bx + x2 * Math.Cos((180 + kakudo + kakudo2 * 1) / 180 * Math.PI) '長さ170mm
            y9 = by + x2 * Math.Sin((180 + kakudo + kakudo2 * 1) / 180 * Math.PI) '長さ170mm
        End If

        xyz(1) = (x8 + x9) / 2   '平均位置x
        xyz(2) = (y8 + y9) / 2   '平均位置y
        Senlonghyouji = xyz   '複数の戻り値

    End Function


    ''' <summary>
    ''' Same computation as Senlonghyouji but with a 110 tangent, so the anchor sits closer to the
    ''' line. For the same 700-pixel horizontal segment and syurui 1, the turn is about 8.93 degrees
    ''' and the result is {0, 350, 47}.
    ''' </summary>
    Public Function Senhyouji(ByVal ax As Integer, ByVal ay As Integer, ByVal bx As Integer, ByVal by As Integer, ByVal syurui As Integer) As Integer()
        Dim kakudo As Single
        Dim kakudo2 As Single
        Dim x2, x8, y8, x9, y9, xyz(2) As Integer 'メインプログラムで使用すべき新たな始点終点
        Dim ln As Integer

        '以降に処理の本題

        kakudo = Math.Atan2(by - ay, bx - ax) * 180 / Math.PI   '線の角度

        ln = Math.Sqrt((ax - bx) ^ 2 + (ay - by) ^ 2) '長さ計算（三平方の定理）
        x2 = ln * 3 / 7
        kakudo2 = Math.Abs(Math.Atan2(110, ln) * 180 / Math.PI)

        If syurui = 1 Then   '＞    large　４ ・・・　16個  3 ・・・　8個
            x8 = ax + x2 * Math.Cos((kakudo + kakudo2 * 1) / 180 * Math.PI)
            y8 = ay + x2 * Math.Sin((kakudo + kakudo2 * 1) / 180 * Math.PI)
            x9 = bx + x2 * Math.Cos((180 + kakudo - kakudo2 * 1) / 180 * Math.PI)
            y9 = by + x2 * Math.Sin((180 + kakudo - kakudo2 * 1) / 180 * Math.PI)
        Else
            x8 = ax + x2 * Math.Cos((kakudo - kakudo2 * 1) / 180 * Math.PI)
            y8 = ay + x2 * Math.Sin((kakudo - kakudo2 * 1) / 180 * Math.PI)
            x9 = bx + x2 * Math.Cos((180 + kakudo + kakudo2 * 1) / 180 * Math.PI)
            y9 = by + x2 * Math.Sin((180 + kakudo + kakudo2 * 1) / 180 * Math.PI)
        End If

        xyz(1) = (x8 + x9) / 2   '平均位置x
        xyz(2) = (y8 + y9) / 2   '平均位置y
        Senhyouji = xyz   '複数の戻り値

    End Function

End Class
