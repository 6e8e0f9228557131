Imports System.Drawing.Printing
Partial Public Class Form81
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Composes the question sheet (kotae False) or the answer sheet (kotae True) of the six slots
    ''' on canvas and returns a copy. Slot n is a 650 x 600 cell at (((n - 1) Mod 2) * 650, 135 +
    ''' ((n - 1) \ 2) * 600). gyou2 and gyou23 draw through g and g3, so both point at gc while
    ''' the sheet is composed and are put back after it; the preview and the answer panel stay as
    ''' they were. 太字 (RadioButton1) writes the text in fntn, 細字 in fnt.
    ''' </summary>
    Public Function kumihan(ByVal kotae As Boolean) As Bitmap
        Dim kc() As Bitmap = {kotacan1, kotacan2, kotacan3, kotacan4, kotacan5, kotacan6}
        Dim mg As Graphics = g
        Dim mg3 As Graphics = g3
        Dim mfnt As Font = fnt
        g = gc
        g3 = gc
        If RadioButton1.Checked Then fnt = fntn

        gc.FillRectangle(Brushes.White, 0, 0, canvas.Width, canvas.Height)
        For n As Integer = 1 To 6
            gc.ResetTransform()
            gc.TranslateTransform(((n - 1) Mod 2) * 650, 135 + ((n - 1) \ 2) * 600)
            If kotae Then
                gc.DrawString(Mid("１２３４５６", n, 1) & ".", fnt, Brushes.Black, 0, 33)
                gyou23(40, 20, mondai(n + 10), 18)
                gyou23(60, 60, monkotas(n), 18)
                If mondai(n + 20) <> "" Then
                    gyou23(40, 120, mondai(n + 20), 18)
                    gyou23(60, 160, monkotas(n + 10), 18)
                End If
            Else
                gc.DrawImage(kc(n - 1), 0, 0)
                gc.DrawString(Mid("１２３４５６", n, 1) & ".", fnt, Brushes.Black, 0, moniti(1) + 13)
                gyou2(20, moniti(1), mondai(n), 20)
            End If
        Next
        gc.ResetTransform()

        g = mg
        g3 = mg3
        fnt = mfnt
        Return New Bitmap(canvas)
    End Function

    ''' <summary>
    ''' Prints bmp as one page on the default printer, scaled to fit the margins with its
    ''' proportions kept.
    ''' </summary>
    Public Sub insatu(ByVal bmp As Image)
        Dim pd As New PrintDocument
        AddHandler pd.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                     Dim bai As Single = Math.Min(e.MarginBounds.Width / bmp.Width, e.MarginBounds.Height / bmp.Height)
                                     e.Graphics.DrawImage(bmp, e.MarginBounds.X, e.MarginBounds.Y, bmp.Width * bai, bmp.Height * bai)
                                 End Sub
        pd.Print()
        pd.Dispose()
    End Sub

    ''' <summary>
    ''' Fills slot now with one new problem of type syurui (1 to 6) and stores it the way mon1 to
    ''' mon6 store a slot.
    ''' </summary>
    Public Sub monslot(ByVal now As Integer, ByVal syurui As Integer)
        Select Case syurui
            Case 1
                Monq11()
            Case 2
                Monq12()
            Case 3
                Monq13()
            Case 4
                Monq14()
            Case 5
                Monq15()
            Case 6
                Monq16()
        End Select
        mondai(now) = monst(1)
        mondai(now + 10) = monst(2)
        mondai(now + 20) = monst(3)
        monkotas(now) = mkota(1)
        monkotas(now + 10) = mkota(2)
        Dim kg() As Graphics = {gc1, gc2, gc3, gc4, gc5, gc6}
        kg(now - 1).DrawImage(pic, 0, 0)
    End Sub
End Class
