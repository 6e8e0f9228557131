' Renders a marked-up question string onto the Graphics object g, laying text out left to right
' and wrapping it into new rows. Its one routine consumes the string one leading character at a
' time. Some accented Latin characters and punctuation act as markers for superscripts, tall
' brackets, radicals, plus-minus signs, stacked fractions and delimited spans, and each drawn item
' advances a pixel cursor and a width count. It relies on g, the fonts fnt, fntcc, fnti and fntt,
' and the pen pen1b, all declared outside this routine, which must be ready before it is called.
' It creates and disposes only its own scratch bitmap.
Partial Public Class Form81
    Inherits Form

#Region "Program"


    ''' <summary>
    ''' Draws st starting at (xx, yy) and wraps when the width count t reaches 2*su or the pixel
    ''' advance dx exceeds 27*su, so su is the row width in full-width characters. With su = 10, a
    ''' row breaks at t &gt;= 20 or dx &gt; 270, and each new row is iy pixels lower.
    ''' </summary>
    Sub gyou2(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        Dim iii, iy, dx, aa, cnt As Integer
        Dim x2, x4, x5, x6, x7, x8, xend, t As Integer
        Dim s1, s2 As String
        Dim cha, cha1 As String
        ' Scratch surface for brackets: the glyph is drawn here at 50x100 and then stretched to
        ' 50x200 on g, giving a bracket twice the height of the text.
        Dim bmp As New Bitmap(50, 100)
        Dim ng As Graphics = Graphics.FromImage(bmp)
        ' Set by the Þ/Ý markers and by a radical in a denominator. While it is on, later plain
        ' denominator characters sit 4 px lower (yy-8 instead of yy-12). Nothing resets it between
        ' fractions in the same call.
        Dim rutoon As Boolean
        Dim a As Integer
        Dim xx8, xx9 As Integer

        rutoon = False
        iy = 40
        ' dx is the pixel offset within the current row and t counts width units (1 half-width, 2
        ' full-width); both restart at 0 on each wrap.
        yy += 12
        dx = 0
        t = 0
        ' The iteration count is fixed from the starting length, and every pass removes the
        ' leading character at its end. Branches that consume several characters therefore pad st
        ' with spaces so that Remove(0, 1) never runs past the end; the padding is later handled
        ' as ordinary blank characters.
        For cnt = 1 To st.Length
            If Strings.Left(st, 1) = "Þ" Then
                rutoon = True
            ElseIf Strings.Left(st, 1) = "Ý" Then
                rutoon = False
            ElseIf Strings.Left(st, 1) >= "a" And Strings.Left(st, cnt) < "{" Then
                g.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + dx, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    dx += 22
                Else
                    dx += 15
                End If
                t += 1
            ElseIf Strings.Left(st, 1) = "£" Then
                ' £…£ span: the opening marker and the span text are removed here, and the closing
                ' marker is left for the common removal at the end of the pass. The span is drawn
                ' as one string in fnti.
                st = st.Remove(0, 1) & "   "
                iii = st.IndexOf("£")
                cha = Strings.Left(st, iii)
                cha1 = ""
                For a = 1 To cha.Length + 2
                    cha1 = cha1 + " "
                Next
                st = st.Remove(0, iii) & cha1
                g.DrawString(cha, fnti, Brushes.Black, xx + dx + 3, yy)
                ' When LenB equals the length, each character advances 32 px. Otherwise d = LenB -
                ' Length characters take 32 px and the rest 14 px. For a 3-character span with
                ' LenB 5, d = 2, so dx grows by 64 + 14 = 78 and t by 2 + 0.5, with the sum
                ' converted back to Integer.
                If cha.Length = LenB(cha) Then
                    dx += cha.Length * 32
                    t += cha.Length
                Else
                    dx = dx + (LenB(cha) - cha.Length) * 32 + (cha.Length - (LenB(cha) - cha.Length)) * 14
                    t = t + (LenB(cha) - cha.Length) + (cha.Length - (LenB(cha) - cha.Length)) / 2
                End If
            ElseIf Strings.Left(st, 1) = "~" Then
                ' ~ and ¡ draw superscript 3 and 4 in fntt at the baseline. ^ does the same for 2,
                ' while Ò and Ó raise 2 and 3 by 12 px.
                g.DrawString("3", fntt, Brushes.Black, xx + dx + 3, yy)
                dx += 12
                t += 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g.DrawString("4", fntt, Brushes.Black, xx + dx + 3, yy)
                dx += 12
                t += 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                ' Í, Ì, Ú and Ù draw tall (, ), { and }. The scratch bitmap is cleared to white,
                ' the glyph is drawn with a small negative x offset, and the result is stretched
                ' onto g 12 px above the baseline. Opening brackets advance 11 px and closing ones
                ' 12.
                ng.FillRectangle(Brushes.White, 0, 0, 50, 100)
                ng.DrawString("(", fnt, Brushes.Black, -7.0F, 0.0F)
                g.DrawImage(bmp, xx + dx + 5, yy - 12, 50, 200)
                dx += 11
                t += 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                ng.FillRectangle(Brushes.White, 0, 0, 50, 100)
                ng.DrawString(")", fnt, Brushes.Black, -4.0F, 0.0F)
                g.DrawImage(bmp, xx + dx + 3, yy - 12, 50, 200)
                dx += 14 - 5 + 3
                t += 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                ng.FillRectangle(Brushes.White, 0, 0, 50, 100)
                ng.DrawString("{", fnt, Brushes.Black, -7.0F, 0.0F)
                g.DrawImage(bmp, xx + dx + 5, yy - 12, 50, 200)
                dx += 11
                t += 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                ng.FillRectangle(Brushes.White, 0, 0, 50, 100)
                ng.DrawString("}", fnt, Brushes.Black, -4.0F, 0.0F)
                g.DrawImage(bmp, xx + dx + 3, yy - 12, 50, 200)
                dx += 14 - 5 + 3
                t += 1
            ElseIf Strings.Left(st, 1) = "&" Then
                ' &…& span becomes a radical: √ is drawn and the text follows 19 px later at 16 px
                ' per character. The overline covers the last Length*16 px of the advance, so for
                ' "12" dx grows by 56 and the line spans the final 32 px.
                st = st.Remove(0, 1) & "   "
                iii = st.IndexOf("&")
                cha = Strings.Left(st, iii)
                cha1 = ""
                For a = 1 To cha.Length + 2
                    cha1 = cha1 + " "
                Next
                st = st.Remove(0, iii) & cha1
                g.DrawString("√", fnt, Brushes.Black, xx + dx + 3, yy)
                g.DrawString(cha, fnt, Brushes.Black, xx + dx + 3 + 19, yy)
                dx += cha.Length * 16 + 24
                t += cha.Length + 1
                g.DrawLine(pen1b, xx + dx - cha.Length * 16, yy + 1, xx + dx, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then
                ' @…@ span is drawn as plain fnt text at 16 px per character, with no decoration.
                st = st.Remove(0, 1) & "   "
                iii = st.IndexOf("@")
                cha = Strings.Left(st, iii)
                cha1 = ""
                For a = 1 To cha.Length + 2
                    cha1 = cha1 + " "
                Next
                st = st.Remove(0, iii) & cha1
                g.DrawString(cha, fnt, Brushes.Black, xx + dx + 3, yy)
                dx += cha.Length * 16
                t += cha.Length
            ElseIf Strings.Left(st, 1) = "¢" Then           '線はなし
                st = st.Remove(0, 1) & "   "
                iii = st.IndexOf("¢")
                cha = Strings.Left(st, iii)
                cha1 = ""
                For a = 1 To cha.Length + 2
                    cha1 = cha1 + " "
                Next
                st = st.Remove(0, iii) & cha1
                g.DrawString(cha, fnt, Brushes.Black, xx + dx + 3, yy)
                dx += cha.Length * 16
                t += cha.Length
                ' The arc opens downward above the span (start 185°, sweep 170°). Its box starts 8
                ' px left of the span midpoint, dx - Length*8.
                g.DrawArc(pen1b, xx + dx - cha.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then           '+-

                ' Æ stacks + over - in a single 17 px cell.
                g.DrawString("+", fnt, Brushes.Black, xx + dx + 3, yy - 2)   '文頭
                g.DrawString("-", fnt, Brushes.Black, xx + dx + 3, yy + 8)   '文頭
                dx += 17
                t += 1

            ElseIf Strings.Left(st, 1) = "^" Then
                g.DrawString("2", fntt, Brushes.Black, xx + dx + 3, yy)
                dx += 12
                t += 1
            ElseIf Strings.Left(st, 1) = "Ò" Then            '^で上に表示
                g.DrawString("2", fntt, Brushes.Black, xx + dx + 3, yy - 12)
                dx += 12
                t += 1
            ElseIf Strings.Left(st, 1) = "Ó" Then       '^で上に表示
                g.DrawString("3", fntt, Brushes.Black, xx + dx + 3, yy - 12)
                dx += 12
                t += 1
            ElseIf Strings.Left(st, 1) = "#" Then       '分数
                ' #num/den# fraction: s1 is the text before "/", and s2 is the text up to the
                ' closing "#", which the common removal drops. The long space padding keeps the
                ' fixed loop count from exhausting st.
                st = st.Remove(0, 1) & "  "
                iii = st.IndexOf("/")
                s1 = Strings.Left(st, iii)
                st = st.Remove(0, iii + 1) & "                   　  "
                iii = st.IndexOf("#")
                s2 = Strings.Left(st, iii)
                st = st.Remove(0, iii) & "                    　 "
                dx += 2          '分母分子共通です。
                ' A zero numerator draws just "0", and a denominator of "1" draws the numerator
                ' alone as a whole number; only the remaining cases are stacked.
                If s1 = "0" Then
                    g.DrawString("0", fnt, Brushes.Black, xx + dx, yy)
                    dx += 13 + 2
                    t += 1
                ElseIf s2 = "1" Then
                    g.DrawString(s1, fnt, Brushes.Black, xx + dx, yy)
                    dx += s1.Length * 13 + s1.Length * 2
                    t += s1.Length
                Else
                    ' Shorter numerator: it is shifted right by x4, 7 px per character of
                    ' difference, to centre it over the denominator. The bar length follows the
                    ' denominator at 13 px per character plus 18.
                    If s1.Length < s2.Length Then
                        x4 = (s2.Length - s1.Length) * 7
                        x5 = xx + dx + 5
                        aa = 0
                        x6 = 0
                        xend = 0
                        x2 = 0
                        x7 = 0
                        For iii = 0 To s1.Length - 1
                            If s1.Substring(iii, 1) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, x5 + x4, yy - 12)
                                x6 = x5 + 15 + 5
                                x5 = x5 + 15 + 2
                                aa = 6
                                x2 = 2
                                xx8 = x5
                                ' xx9 counts characters from √ to the end of the numerator. The
                                ' overline drawn after the loop extends 15 px per such character,
                                ' less 7.
                                xx9 = s1.Length - s1.IndexOf("√")
                            ElseIf s1.Substring(iii, 1) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, x5 + x4, yy - 14)     '文頭
                                g.DrawString("-", fnt, Brushes.Black, x5 + x4, yy - 4)     '文頭
                                x5 = x5 + 14
                            ElseIf s1.Substring(iii, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, x5 + x4 + 4, yy - 12)
                                x5 = x5 + 10
                            Else
                                If s1.Substring(iii, 1) >= "a" And s1.Substring(iii, 1) <= "z" Then
                                    g.DrawString(s1.Substring(iii, 1), fntcc, Brushes.Black, x5 + x4, yy - 12 - 5 + 2)
                                Else
                                    g.DrawString(s1.Substring(iii, 1), fnt, Brushes.Black, x5 + x4, yy - 12)
                                End If
                                x5 = x5 + 14
                            End If
                            If aa = 6 Then
                                If s1.Substring(iii, 1) = "+" Or s1.Substring(iii, 1) = "-" Then
                                    x7 = x5 + 5 - 14
                                End If
                            End If

                        Next
                        If s1.IndexOf("√") >= 0 Then
                            g.DrawLine(pen1b, xx8 + x4, yy - 11, xx8 + x4 + 15 * xx9 - 7, yy - 11)      '上の線
                        End If

                        ' The denominator row sits 23 px below the numerator at a fixed 15 px
                        ' pitch. ß and á draw a radical with a 10 px or 25 px overline and switch
                        ' rutoon on.
                        For iii = 0 To s2.Length - 1
                            If s2.Substring(iii, 1) >= "a" And s2.Substring(iii, 1) <= "z" Then
                                g.DrawString(s2.Substring(iii, 1), fntcc, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 12 - 5 + 2)
                            ElseIf s2.Substring(iii, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 12 + 2)
                            ElseIf s2.Substring(iii, 1) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 8)
                                rutoon = True
                                g.DrawLine(pen1b, xx + dx + 15 + 15 * (iii + 1), 25 + yy - 9, xx + dx + 15 + 15 * (iii + 1) + 10, 25 + yy - 9)
                            ElseIf s2.Substring(iii, 1) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 8)
                                rutoon = True
                                g.DrawLine(pen1b, xx + dx + 15 + 15 * (iii + 1), 25 + yy - 9, xx + dx + 15 + 15 * (iii + 1) + 25, 25 + yy - 9)
                            Else
                                If rutoon = False Then
                                    g.DrawString(s2.Substring(iii, 1), fnt, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 12)
                                    g.DrawString(s2.Substring(iii, 1), fnt, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 12)
                                Else
                                    g.DrawString(s2.Substring(iii, 1), fnt, Brushes.Black, xx + dx + 5 + 15 * iii, 23 + yy - 8)
                                End If
                            End If
                        Next
                        x8 = s2.Length * 13 + 5
                        g.DrawLine(pen1b, xx + dx + 5, 25 + yy - 12, xx + dx + x8 + 13, 25 + yy - 12)
                        ' Advances past the bar plus a 12 px gap; t grows by the denominator
                        ' length plus one.
                        dx = dx + x8 + 7 + 5
                        t += s2.Length + 1
                    Else
                        ' Numerator at least as long: the numerator starts unshifted. The
                        ' denominator moves right by x4 and by x2, which is 2 when the numerator
                        ' holds √.
                        x4 = (s1.Length - s2.Length) * 7
                        x5 = xx + dx + 5
                        aa = 0
                        x6 = 0
                        xend = 0
                        x2 = 0
                        x7 = 0

                        For iii = 0 To s1.Length - 1
                            If s1.Substring(iii, 1) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, x5, yy - 12)
                                x6 = x5 + 15 + 5
                                x5 = x5 + 15 + 2
                                aa = 6
                                x2 = 2
                            ElseIf s1.Substring(iii, 1) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, x5, yy - 14)     '文頭
                                g.DrawString("-", fnt, Brushes.Black, x5, yy - 4)     '文頭
                                x5 = x5 + 14
                            ElseIf s1.Substring(iii, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, x5 + 4, yy - 12)
                                x5 = x5 + 10
                            Else
                                If s1.Substring(iii, 1) >= "a" And s1.Substring(iii, 1) <= "z" Then
                                    g.DrawString(s1.Substring(iii, 1), fntcc, Brushes.Black, x5, yy - 12 - 5)
                                Else
                                    g.DrawString(s1.Substring(iii, 1), fnt, Brushes.Black, x5, yy - 12)
                                End If
                                x5 = x5 + 14
                            End If
                            ' Once a radical has been seen (aa = 6), x7 records a point 5 px into
                            ' the latest + or -, which marks where the overline stops.
                            If aa = 6 Then
                                If s1.Substring(iii, 1) = "+" Or s1.Substring(iii, 1) = "-" Then
                                    x7 = x5 + 5 - 14
                                End If
                            End If
                        Next
                        ' The overline ends at x7 if a sign followed the radical, otherwise 5 px
                        ' past the numerator. Tracing "√3+1" from x5 = X: √ sets x6 = X+20 and x5
                        ' = X+17; "3" gives X+31; "+" gives X+45 and x7 = X+36; "1" gives X+59;
                        ' xend = X+64. The line therefore runs from X+20 to X+36 and covers only
                        ' the 3.
                        If aa = 6 Then
                            xend = x5 + 5
                            If xend > x7 And x7 > 0 Then
                                g.DrawLine(pen1b, x6, yy - 11, x7, yy - 11)     '上の線
                            Else
                                g.DrawLine(pen1b, x6, yy - 11, xend, yy - 11)     '上の線
                            End If
                        End If
                        For iii = 0 To s2.Length - 1
                            If s2.Substring(iii, 1) >= "a" And s2.Substring(iii, 1) <= "z" Then
                                g.DrawString(s2.Substring(iii, 1), fntcc, Brushes.Black, xx + dx + 5 + x4 + x2 + 15 * iii, 23 + yy - 12 - 5 + 2)
                            ElseIf s2.Substring(iii, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + dx + 5 + x4 + x2 + 15 * iii, 23 + yy - 12 + 2)
                            ElseIf s2.Substring(iii, 1) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + dx + 5 + x4 + x2 + 15 * iii, 23 + yy - 8)
                                rutoon = True
                                g.DrawLine(pen1b, xx + dx + 15 + x4 + x2 + 15 * (iii + 1), 25 + yy - 9, xx + dx + 15 + x4 + x2 + 15 * (iii + 1) + 10, 25 + yy - 9)
                            ElseIf s2.Substring(iii, 1) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + dx + 5 + x4 + x2 + 15 * iii, 23 + yy - 8)
                                rutoon = True
                                g.DrawLine(pen1b, xx + dx + 15 + x4 + x2 + 15 * (iii + 1), 25 + yy - 9, xx + dx + 15 + x4 + x2 + 15 * (iii + 1) + 25, 25 + yy - 9)
                            Else
                                If rutoon = False Then
                                    g.DrawString(s2.Substring(iii, 1), fnt, Brushes.Black, xx + dx + 5 + x4 + x2 + 15 * iii, 23 + yy - 12)
                                Else
                                    g.DrawString(s2.Substring(iii, 1), fnt, Brushes.Black, xx + dx + 5 + x4 + x2 + 15 * iii, 23 + yy - 8)
                                End If
                            End If
                        Next
                        ' The bar and the advance scale with numerator length plus aa. For "√3+1",
                        ' x8 = 61, the bar reaches 74 px, dx grows by 74 and t by 5.
                        x8 = s1.Length * 14 + 5
                        g.DrawLine(pen1b, xx + dx + 5, 25 + yy - 12, xx + dx + x8 + 7 + aa, 25 + yy - 12)
                        dx = dx + x8 + 7 + 5 + aa - 5
                        t += s1.Length + 1
                    End If
                End If
            Else
                ' Any other character uses fnt. When LenB equals its length it advances 14 px and
                ' one unit; otherwise it advances 28 px and two units, with ° narrowed to 12 px.
                g.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + dx, yy)
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    dx += 14
                    t += 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        dx += 12
                    Else
                        dx += 28
                    End If
                    t += 2
                End If
            End If

            ' Wrap test. If the next character is 。, ，, "," or ｡, it is hung at the end of this
            ' row and skipped. Appending a space keeps the length, and removing the current
            ' character here lets the removal below drop the punctuation, so the new row does not
            ' start with it.
            If t >= su * 2 Or dx > 27 * su Then
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + dx, yy)
                    st &= " "
                    st = st.Remove(0, 1)
                End If

                t = 0
                yy += iy
                dx = 0
            End If
            ' Drops the character just handled; in span and fraction branches this is the closing
            ' marker.
            st = st.Remove(0, 1)
        Next
        ' Only the scratch bitmap and its Graphics are released; g stays open for further drawing.
        ng.Dispose()
        bmp.Dispose()
    End Sub

#End Region

End Class
