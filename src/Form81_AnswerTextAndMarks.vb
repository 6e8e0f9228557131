' Renders answer text and geometry marks onto the form's drawing surfaces. gyou23 walks a
' marked-up string one character at a time and draws it on g3 (one branch draws on g). Marker
' characters switch to subscripts, superscripts, enlarged brackets, square roots, plus-minus
' signs, arc-topped spans and stacked fractions. It wraps onto a new 40-pixel row once a character
' count or pixel width limit is reached. senho draws a dashed curved span with a label between two
' points on pg, and rkaku3 draws a right-angle mark on pg. All three use the form-level fonts,
' pens and Graphics objects, so those must be set up before any of these subs is called.
Partial Class Form81
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' xx and yy are the top-left drawing origin and su sets the wrap limits. The loop count is
    ''' fixed from st's starting length, so each iteration draws st's first character and then drops
    ''' it at the end. Bracketed constructs pad st with spaces so the later iterations still find
    ''' characters to consume.
    ''' </summary>
    Sub gyou23(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        Dim xx1, yy1, i, j, l, p, sx, rootw, mozisuu, bname, x, ykt As Integer
        Dim dd As String
        Dim nnn As String
        Dim s1, s2 As String

        ' Scratch bitmap for the bracket branches: a glyph is drawn into this 50x100 image and
        ' then stretched to 50x200 on g3, giving double-height brackets.
        Dim bmp As New Bitmap(50, 100)
        Dim ng As Graphics = Graphics.FromImage(bmp)
        yy1 = 40
        ' Ordinary text sits 12 px below the caller's y, so fraction numerators drawn at yy-12
        ' line up with the passed y.
        yy = 12 + yy

        ' xx1 is the pixel advance within the current row and mozisuu is the character count used
        ' for wrapping; both reset on each wrap.
        xx1 = 0 : mozisuu = 0

        '全行スキャン
        For y As Integer = 1 To st.Length

            If Strings.Left(st, 1) >= "a" And Strings.Left(st, y) < "{" Then
                g3.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + xx1, yy - 6 + 2)
                ' m and w advance 22 px and other letters 15 px, and each counts as one character.
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    xx1 = xx1 + 22
                Else
                    xx1 = xx1 + 15
                End If
                mozisuu = mozisuu + 1

            ElseIf Strings.Left(st, 1) = "~" Then   '添字3
                g3.DrawString("3", fntt, Brushes.Black, xx + xx1 + 3, yy)
                xx1 = xx1 + 12
                mozisuu = mozisuu + 1

            ElseIf Strings.Left(st, 1) = "£" Then   '挟み込み文章
                ' The span runs from this marker to the next one, which must be present in st. The
                ' body is cut out, and the closing marker is left at the front for the removal at
                ' the end of the loop. Padding of body length plus 2 spaces keeps st long enough
                ' for the fixed loop count.
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("£")

                dd = Strings.Left(st, i)
                nnn = "" : For j = 1 To dd.Length + 2 : nnn = nnn & " " : Next
                st = st.Remove(0, i) & nnn
                g.DrawString(dd, fnti, Brushes.Black, xx + xx1 + 3, yy)
                ' Width depends on how LenB compares with the length. When they are equal, each
                ' character gets 32 px. Otherwise LenB minus the length counts as 32-px characters
                ' and the rest as 14-px characters. For example, 3 characters with LenB 5 give
                ' 2×32 + 1×14 = 78 px. The count becomes 2 + 0.5, which is rounded when stored
                ' back into the Integer.
                If dd.Length = LenB(dd) Then
                    xx1 = xx1 + dd.Length * 32
                    mozisuu = mozisuu + dd.Length
                Else
                    xx1 = xx1 + (LenB(dd) - dd.Length) * 32 + (dd.Length - (LenB(dd) - dd.Length)) * 14
                    mozisuu = mozisuu + (LenB(dd) - dd.Length) + (dd.Length - (LenB(dd) - dd.Length)) / 2
                End If

            ElseIf Strings.Left(st, 1) = "¡" Then  '添字4
                g3.DrawString("4", fntt, Brushes.Black, xx + xx1 + 3, yy)
                xx1 = xx1 + 12
                mozisuu = mozisuu + 1

            ElseIf Strings.Left(st, 1) = "Í" Then
                ' The white fill erases the previous glyph, because the same bitmap is reused for
                ' every bracket.
                ng.FillRectangle(System.Drawing.Brushes.White, 0, 0, 50, 100)
                ng.DrawString("(", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(bmp, xx + xx1 + 5, yy - 12, 50, 200)
                xx1 = xx1 + 11
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                ng.FillRectangle(System.Drawing.Brushes.White, 0, 0, 50, 100)
                ng.DrawString(")", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(bmp, xx + xx1 + 3, yy - 12, 50, 200)
                xx1 = xx1 + (14 - 5 + 3)
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                ng.FillRectangle(System.Drawing.Brushes.White, 0, 0, 50, 100)
                ng.DrawString("{", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(bmp, xx + xx1 + 5, yy - 12, 50, 200)
                xx1 = xx1 + 11
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                ng.FillRectangle(System.Drawing.Brushes.White, 0, 0, 50, 100)
                ng.DrawString("}", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(bmp, xx + xx1 + 3, yy - 12, 50, 200)
                xx1 = xx1 + (14 - 5 + 3)
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "&" Then   'ルート
                ' Root syntax is &body&, and the closing & must exist. The body is drawn 19 px
                ' right of the √ glyph.
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("&")
                Dim tm As String
                tm = Strings.Left(st, i)
                Dim nn As String
                nn = ""
                For j = 1 To tm.Length + 2
                    nn = nn & " "
                Next
                st = st.Remove(0, i) & nn
                g3.DrawString("√", fnt, Brushes.Black, xx + xx1 + 3, yy)
                g3.DrawString(tm, fnt, Brushes.Black, xx + xx1 + 3 + 19, yy)
                ' The advance is 16 px per body character plus 24 for the sign. For body "12":
                ' 2×16 + 24 = 56 px. The overline then covers the last 32 px, which is the span
                ' over the body.
                xx1 = xx1 + (tm.Length) * 16 + 24
                mozisuu = mozisuu + (tm.Length) + 1
                g3.DrawLine(pen1b, xx + xx1 - (tm.Length) * 16, yy + 1, xx + xx1, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then   '数式中のグリーク
                ' The @…@ span is drawn in fnt as-is, at 16 px and one count per character.
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("@")
                Dim tm As String
                tm = Strings.Left(st, i)
                Dim nn As String
                nn = ""
                For j = 1 To tm.Length + 2
                    nn = nn & " "
                Next
                st = st.Remove(0, i) & nn
                g3.DrawString(tm, fnt, Brushes.Black, xx + xx1 + 3, yy)
                xx1 = xx1 + (tm.Length) * 16
                mozisuu = mozisuu + (tm.Length)
            ElseIf Strings.Left(st, 1) = "¢" Then   'パイ
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("¢")
                Dim tm As String
                tm = Strings.Left(st, i)
                Dim nn As String
                nn = ""
                For j = 1 To tm.Length + 2
                    nn = nn & " "
                Next
                st = st.Remove(0, i) & nn
                g3.DrawString(tm, fnt, Brushes.Black, xx + xx1 + 3, yy)
                xx1 = xx1 + (tm.Length) * 16
                mozisuu = mozisuu + (tm.Length)
                ' The arc is measured back from the new advance: it starts len×8 + 8 px before it
                ' and is 24 px wide and 10 px tall. It sweeps 170° from 185°, which is the upper
                ' half of the ellipse.
                g3.DrawArc(pen1b, xx + xx1 - (tm.Length) * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then   '±
                ' Plus-minus is built from a + raised 2 px and a - lowered 8 px at the same x.
                g3.DrawString("+", fnt, Brushes.Black, xx + xx1 + 3, yy - 2)
                g3.DrawString("-", fnt, Brushes.Black, xx + xx1 + 3, yy + 8)
                xx1 = xx1 + 17
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "^" Then   '添字2
                g3.DrawString("2", fntt, Brushes.Black, xx + xx1 + 3, yy)
                xx1 = xx1 + 12
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "Ò" Then   '上付き2
                g3.DrawString("2", fntt, Brushes.Black, xx + xx1 + 3, yy - 12)
                xx1 = xx1 + 12
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "Ó" Then   '上付き3
                g3.DrawString("3", fntt, Brushes.Black, xx + xx1 + 3, yy - 12)
                xx1 = xx1 + 12
                mozisuu = mozisuu + 1
            ElseIf Strings.Left(st, 1) = "#" Then   '分数

                ' Fraction syntax is #numerator/denominator#, and both the / and the closing #
                ' must follow. Each removal is padded with spaces so the loop keeps enough
                ' characters.
                st = st.Remove(0, 1) & "  "       ' # の取り去り
                i = st.IndexOf("/")
                s1 = Strings.Left(st, i)                  '分子挿入
                st = st.Remove(0, i + 1) & "                                       　  "     '/取り除き
                i = st.IndexOf("#")
                s2 = Strings.Left(st, i)                    '分母挿入
                st = st.Remove(0, i) & "                                    　 "

                xx1 = xx1 + 2

                ' A numerator of "0" is drawn as a single 0, and a denominator of "1" draws only
                ' the numerator inline; neither draws a bar.
                If s1 = "0" Then
                    g3.DrawString("0", fnt, Brushes.Black, xx + xx1, yy)
                    xx1 = xx1 + 15
                    mozisuu = mozisuu + 1

                ElseIf s2 = "1" Then
                    g3.DrawString(s1, fnt, Brushes.Black, xx + xx1, yy)
                    xx1 = xx1 + s1.Length * 15
                    mozisuu = mozisuu + s1.Length
                ElseIf s1.Length < s2.Length Then

                    '英数文字の場合　→　分母が長い
                    sx = (s2.Length - s1.Length) * 7
                    l = xx + xx1 + 5
                    i = 0 : j = 0 : rootw = 0 : p = 0
                    For x = 0 To s1.Length - 1
                        If s1.Substring(x, 1) = "√" Then
                            g3.DrawString("√", fnt, Brushes.Black, l, yy - 12)
                            ' In the numerator, √ sets i to 6 as a root flag and records in j
                            ' where the overline starts. Each later + or - moves the overline end
                            ' p to just before that sign.
                            j = l + 15 + 5
                            l = l + 15 + 2
                            i = 6
                            rootw = 2
                        ElseIf s1.Substring(x, 1) = "Æ" Then
                            g3.DrawString("+", fnt, Brushes.Black, l + sx, yy - 12 - 2)
                            g3.DrawString("-", fnt, Brushes.Black, l + sx, yy - 12 + 8)
                            l = l + 14
                        ElseIf s1.Substring(x, 1) = "^" Then   '添字2
                            g3.DrawString("2", fntt, Brushes.Black, l + sx + 4, yy - 12 + 2)
                            l = l + 10
                        Else
                            If s1.Substring(x, 1) >= "a" And s1.Substring(x, 1) <= "z" Then
                                g3.DrawString(s1.Substring(x, 1), fntcc, Brushes.Black, l + sx, yy - 12 - 5 + 2)
                            Else
                                g3.DrawString(s1.Substring(x, 1), fnt, Brushes.Black, l + sx, yy - 12)
                            End If
                            l = l + 14
                        End If
                        If i = 6 Then
                            If s1.Substring(x, 1) = "+" Or s1.Substring(x, 1) = "-" Then
                                p = l + 5 - 14
                            End If
                        End If
                    Next

                    For x = 0 To s2.Length - 1
                        If s2.Substring(x, 1) >= "a" And s2.Substring(x, 1) <= "z" Then   '文字
                            ' Denominator characters step 15 px apart on a row 23 px below the
                            ' numerator. The bar is drawn 2 px under that row's top.
                            g3.DrawString(s2.Substring(x, 1), fntcc, Brushes.Black, xx + xx1 + 5 + 15 * x, 23 + yy - 12 - 5 + 2)
                        ElseIf s2.Substring(x, 1) = "^" Then   '添字2
                            g3.DrawString("2", fntt, Brushes.Black, xx + xx1 + 5 + 15 * x, 23 + yy - 12 + 2)
                        Else
                            g3.DrawString(s2.Substring(x, 1), fnt, Brushes.Black, xx + xx1 + 5 + 15 * x, 23 + yy - 12)
                        End If
                    Next
                    ' Example: numerator "1", denominator "12". The bar runs 31 + 13 = 44 px from
                    ' +5, and the row advances 31 + 12 = 43 px while the count grows by 3.
                    bname = s2.Length * 13 + 5
                    g3.DrawLine(pen1b, xx + xx1 + 5, 25 + yy - 12, xx + xx1 + bname + 13, 25 + yy - 12)
                    xx1 = xx1 + bname + 7 + 5
                    mozisuu = mozisuu + s2.Length + 1
                Else
                    '英数文字の場合　→　分子が長い
                    sx = (s1.Length - s2.Length) * 7
                    l = xx + xx1 + 5
                    i = 0 : j = 0 : rootw = 0 : p = 0
                    For x = 0 To s1.Length - 1
                        If s1.Substring(x, 1) = "√" Then
                            g3.DrawString("√", fnt, Brushes.Black, l, yy - 12)
                            j = l + 15 + 5
                            l = l + 15 + 2
                            i = 6
                            rootw = 2
                        ElseIf s1.Substring(x, 1) = "Æ" Then
                            g3.DrawString("+", fnt, Brushes.Black, l, yy - 12 - 2)
                            g3.DrawString("-", fnt, Brushes.Black, l, yy - 12 + 8)
                            l = l + 14
                        ElseIf s1.Substring(x, 1) = "^" Then   '添字2
                            g3.DrawString("2", fntt, Brushes.Black, l + 4, yy - 12)
                            l = l + 10
                        Else
                            If s1.Substring(x, 1) >= "a" And s1.Substring(x, 1) <= "z" Then
                                g3.DrawString(s1.Substring(x, 1), fntcc, Brushes.Black, l, yy - 12 - 5 + 2)
                            Else
                                g3.DrawString(s1.Substring(x, 1), fnt, Brushes.Black, l, yy - 12)
                            End If
                            l = l + 14
                        End If
                        If i = 6 Then
                            If s1.Substring(x, 1) = "+" Or s1.Substring(x, 1) = "-" Then
                                p = l + 5 - 14
                            End If
                        End If
                    Next
                    ' The overline ends at p when a sign followed the root, or else 5 px past the
                    ' last numerator character.
                    If i = 6 Then
                        ykt = l + 5
                        If ykt > p And p > 0 Then
                            g3.DrawLine(pen1b, j, yy - 12 + 1, p, yy - 12 + 1)
                        Else
                            g3.DrawLine(pen1b, j, yy - 12 + 1, ykt, yy - 12 + 1)
                        End If
                    End If
                    For x = 0 To s2.Length - 1
                        If s2.Substring(x, 1) >= "a" And s2.Substring(x, 1) <= "z" Then   '文字
                            ' rootw adds 2 px to the denominator's centring offset when the
                            ' numerator contains a root.
                            g3.DrawString(s2.Substring(x, 1), fntcc, Brushes.Black, xx + xx1 + 5 + sx + rootw + 15 * x, 23 + yy - 12 - 5 + 2)
                        ElseIf s2.Substring(x, 1) = "^" Then   '添字2
                            g3.DrawString("2", fntt, Brushes.Black, xx + xx1 + 5 + sx + rootw + 15 * x, 23 + yy - 12 + 2)
                        Else
                            g3.DrawString(s2.Substring(x, 1), fnt, Brushes.Black, xx + xx1 + 5 + sx + rootw + 15 * x, 23 + yy - 12)
                        End If
                    Next
                    ' Example: numerator "12", denominator "3". bname is 33 and sx is 7. The bar
                    ' runs from +5 to +40 (+46 with a root), and the row advances 40 (+6 with a
                    ' root) while the count grows by 3.
                    bname = s1.Length * 14 + 5
                    g3.DrawLine(pen1b, xx + xx1 + 5, 25 + yy - 12, xx + xx1 + bname + 7 + i, 25 + yy - 12)
                    xx1 = xx1 + bname + 7 + 5 + i - 5
                    mozisuu = mozisuu + s1.Length + 1

                End If

            Else
                g3.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + xx1, yy)
                ' Other characters take 14 px and count 1 when LenB matches the length. Otherwise
                ' ° takes 12 px and any other character takes 28 px, and both count 2.
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    xx1 = xx1 + (14)
                    mozisuu = mozisuu + 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        xx1 = xx1 + 12
                    Else
                        xx1 = xx1 + 28
                    End If
                    mozisuu = mozisuu + 2
                End If
            End If

            '流し込み

            If mozisuu >= (su * 2) Or xx1 > (27 * su) Then
                '流し込み終端に句読点等が有る場合
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then

                    g3.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + xx1, yy)
                    st = st & " "
                    st = st.Remove(0, 1)

                End If

                mozisuu = 0 : yy = yy + yy1 : xx1 = 0

            End If

            st = st.Remove(0, 1)

        Next
        ng.Dispose()
        bmp.Dispose()
    End Sub


    Sub senho(ByVal ax As Integer, _
                     ByVal ay As Integer, _
                     ByVal bx As Integer, _
                     ByVal by As Integer, _
                     ByVal syurui As Integer, _
                     ByVal sh As String, _
                     ByVal sen As Integer)


        ' The dash pattern is set on the shared npen, so every later use of npen also draws
        ' dashed.
        npen.DashPattern = New Single() {4, 4, 4, 4}

        ' The segment angle is stored as whole degrees. (90 - kakudo) turns the cos/sin pairs
        ' below into the perpendicular (sin, -cos) of the segment direction.
        Dim kakudo As Integer = Math.Atan2(by - ay, bx - ax) * 180 / Math.PI
        Dim cx, cx2, cx3, cy, cy2, cy3, cy4, cx5, cy5, ksh As Integer
        cx5 = ax / 2 + bx / 2
        cy5 = ay / 2 + by / 2

        ' Type 1 bows the curve to one side of AB and type 2 to the other. The control points are
        ' the quarter points pushed 25 px sideways and the midpoint pushed 32 px, so the midpoint
        ' bulges furthest. Only 1 and 2 set these points; for other values they stay 0. Example
        ' with A(0,100) and B(200,100): type 1 gives (50,75), (100,68) and (150,75).
        Select Case syurui
            Case 1
                cx = (bx + ax * 3) / 4 + 25 * Math.Cos((90 - kakudo) / 180 * Math.PI)
                cy = (by + ay * 3) / 4 - 25 * Math.Sin((90 - kakudo) / 180 * Math.PI)
                cx2 = (ax + bx * 3) / 4 + 25 * Math.Cos((90 - kakudo) / 180 * Math.PI)
                cy2 = (ay + by * 3) / 4 - 25 * Math.Sin((90 - kakudo) / 180 * Math.PI)
                cx3 = cx5 + 32 * Math.Cos((90 - kakudo) / 180 * Math.PI)
                cy3 = cy5 - 32 * Math.Sin((90 - kakudo) / 180 * Math.PI)
                If sen = 0 Then
                    ksh = -15
                    cy4 = -30
                Else
                    ' The label's x offset grows 15 px per character so longer lengths shift left
                    ' of the apex. The extra −5 or +5 differs between the two sides.
                    ksh = sh.Length * -15 - 5
                    cy4 = -20
                End If
            Case 2
                cx = (bx + ax * 3) / 4 - 25 * Math.Cos((90 - kakudo) / 180 * Math.PI)
                cy = (by + ay * 3) / 4 + 25 * Math.Sin((90 - kakudo) / 180 * Math.PI)
                cx2 = (ax + bx * 3) / 4 - 25 * Math.Cos((90 - kakudo) / 180 * Math.PI)
                cy2 = (ay + by * 3) / 4 + 25 * Math.Sin((90 - kakudo) / 180 * Math.PI)
                cx3 = cx5 - 32 * Math.Cos((90 - kakudo) / 180 * Math.PI)
                cy3 = cy5 + 32 * Math.Sin((90 - kakudo) / 180 * Math.PI)
                If sen = 0 Then
                    ksh = -15
                    cy4 = -30
                Else
                    ksh = sh.Length * -15 + 5
                    cy4 = -20
                End If
        End Select


        Dim u1 As New Point(ax, ay)
        Dim u2 As New Point(cx, cy)
        Dim u22 As New Point(cx2, cy2)
        Dim u3 As New Point(bx, by)
        Dim u33 As New Point(cx3, cy3)

        Dim points() As Point = {u1, u2, u33, u22, u3}
        ' The five points form a cardinal spline with tension 0.5 through A, the bulge points and
        ' B.
        pg.DrawCurve(npen, points, 0.5)

        If sen = 0 Then
            pg.DrawString(sh, fnte, Brushes.Black, cx3 + ksh, cy3 + cy4)
        Else
            ' With sen nonzero, "cm" is appended. A white box 20 px per character and 30 px tall
            ' is drawn first so the dashed curve does not show through the label.
            Dim se As Integer = (sh & "cm").Length
            pg.FillRectangle(System.Drawing.Brushes.White, cx3 + ksh, cy3 + cy4 - 2, se * 20, 30)
            pg.DrawString(sh & "cm", fnt1, Brushes.Black, cx3 + ksh, cy3 + cy4)
        End If

    End Sub

    ''' <summary>
    ''' The right-angle mark is at vertex (fx2,fy2), between the legs toward points 1 and 3.
    ''' </summary>
    Public Sub rkaku3(ByVal fx1 As Integer, _
                    ByVal fy1 As Integer, _
                    ByVal fx2 As Integer, _
                    ByVal fy2 As Integer, _
                    ByVal fx3 As Integer, _
                    ByVal fy3 As Integer)

        Dim a1, a2, a3, a4, kk, ky As Integer
        Dim ki As Integer = 20

        Dim katamukik1 As Integer = Math.Atan2((fy1 - fy2), (fx1 - fx2)) * 180 / Math.PI
        Dim katamukik3 As Integer = Math.Atan2((fy3 - fy2), (fx3 - fx2)) * 180 / Math.PI

        ' a1,a2 and a3,a4 are 20 px along each leg from the vertex. kk,ky completes the
        ' parallelogram, and the two lines close the square mark.
        a1 = fx2 + ki * Math.Cos(katamukik1 / 180 * Math.PI)
        a2 = fy2 + ki * Math.Sin(katamukik1 / 180 * Math.PI)
        a3 = fx2 + ki * Math.Cos(katamukik3 / 180 * Math.PI)
        a4 = fy2 + ki * Math.Sin(katamukik3 / 180 * Math.PI)
        kk = a1 + a3 - fx2
        ' Example: vertex (100,100), P1 (200,100), P3 (100,0). This gives (120,100), (100,80) and
        ' corner (120,80).
        ky = a2 + a4 - fy2


        pg.DrawLine(pen1b, a1, a2, kk, ky)
        pg.DrawLine(pen1b, a3, a4, kk, ky)

    End Sub


End Class
