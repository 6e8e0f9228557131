' Holds fixed-size bitmaps, each paired with a Graphics made from it when the form is built, so
' drawing through that Graphics lands in its bitmap for the life of the form. Fonts and pens are
' created once as fields and shared by the drawing helpers. The shared string helpers measure and
' slice strings, and LenB counts Shift_JIS bytes rather than characters. The brace helpers draw a
' curly bracket into a scratch bitmap and stretch it onto img3 or img.
Imports System.Drawing.Color
Partial Public Class Form81
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' canvas is as wide as img at 1300 pixels.
    ''' </summary>
    Public canvas As New Bitmap(1300, 1935)
    Public gc As Graphics = Graphics.FromImage(canvas)
    Public kotacan1 As New Bitmap(600, 600)
    Dim gc1 As Graphics = Graphics.FromImage(kotacan1)
    Public kotacan2 As New Bitmap(600, 600)
    Dim gc2 As Graphics = Graphics.FromImage(kotacan2)
    Public kotacan3 As New Bitmap(600, 600)
    Dim gc3 As Graphics = Graphics.FromImage(kotacan3)
    Public kotacan4 As New Bitmap(600, 600)
    Dim gc4 As Graphics = Graphics.FromImage(kotacan4)
    Public kotacan5 As New Bitmap(600, 600)
    Dim gc5 As Graphics = Graphics.FromImage(kotacan5)
    Public kotacan6 As New Bitmap(600, 600)
    Dim gc6 As Graphics = Graphics.FromImage(kotacan6)

    Public pic As New Bitmap(600, 600)
    Dim pg As Graphics = Graphics.FromImage(pic)
    Public g4can1 As New Bitmap(600, 50)
    Dim g4c1 As Graphics = Graphics.FromImage(g4can1)

    Dim img As New Bitmap(1300, 600) '上段4図
    Dim g As Graphics = Graphics.FromImage(img)
    Dim img2 As New Bitmap(600, 600) '下段左
    Dim g2 As Graphics = Graphics.FromImage(img2)
    Dim img3 As New Bitmap(400, 600) '下段中
    Dim g3 As Graphics = Graphics.FromImage(img3)
    Dim img4 As New Bitmap(600, 600) '下段右
    Dim g4 As Graphics = Graphics.FromImage(img4)

    Dim fntcm As New Font("Times New Roman", 23)
    Dim fnts As New Font("ＭＳ Ｐ明朝", 16)
    Dim fnt As New Font("ＭＳ 明朝", 20)
    Dim fntn As New Font("ＭＳ 明朝", 20, FontStyle.Bold)
    Dim fnti As New Font("ＭＳ 明朝", 20, FontStyle.Italic)
    Dim fntc As New Font("Times New Roman", 26)
    Dim fntcc As New Font("Times New Roman", 22, FontStyle.Italic)
    Dim fntg As New Font("ＭＳ 明朝", 16)
    Dim fntgi As New Font("ＭＳ 明朝", 16, FontStyle.Italic)
    Dim fntge As New Font("Times New Roman", 16, FontStyle.Italic)

    Dim fnt1 As New Font("ＭＳ Ｐゴシック", 20)
    Dim fntt As New Font("ＭＳ Ｐゴシック", 12)
    Dim fnte As New Font("Times New Roman", 32, FontStyle.Italic)

    Dim pen1b As New Pen(Black, 1)
    Dim pen2b As New Pen(Black, 2)
    Dim pen3b As New Pen(Black, 3)
    Dim pen4b As New Pen(Black, 4)
    Dim hpen As New Pen(Black, 1)
    Dim npen As New Pen(Black, 1)
    Dim pen1r As New Pen(Red, 1)

    Dim rnd As New Random

    ''' <summary>
    ''' VB array bounds are inclusive, so moniti(100) has 101 slots (0 to 100) and mondai(120) has
    ''' 121.
    ''' </summary>
    Public moniti(100) As Integer
    Public monkotas(100) As String
    Public mondai(120) As String
    Public monnum As Integer

    Public dai, kota, dai1, dai2, zan1, zan2 As String
    Public za(100) As String
    ' 変数を定義する
    Public mkota(4) As String
    Public monst(4) As String
    Public itist(8) As Integer
    Dim b10 As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' In Shift_JIS, half-width characters count 1 byte and full-width ones 2, so "a" followed by
    ''' one kanji gives 3.
    ''' </summary>
    Public Shared Function LenB(ByVal stTarget As String) As Integer
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function

    Public Shared Function sRight(ByVal stTarget As String, ByVal iLength As Integer) As String

        '文字列の右側から指定された文字数を取り出して返す関数 

        If iLength <= stTarget.Length Then
            Return stTarget.Substring(stTarget.Length - iLength)
        Else
            Return stTarget
        End If

    End Function
    '文字列の左側から指定された文字数を取り出して返す関数 
    Public Shared Function sLeft(ByVal stTarget As String, ByVal iLength As Integer) As String

        ' An iLength at or beyond the length returns the whole string unchanged rather than
        ' throwing.
        If iLength <= stTarget.Length Then
            Return stTarget.Substring(0, iLength)
        Else
            Return stTarget
        End If
    End Function
    Public Sub kakko(xx As Integer, yy As Integer, bai As Integer)
        Dim kc As New Bitmap(30, 60)
        Dim k As Graphics = Graphics.FromImage(kc)
        ' The white fill makes the whole 30 by 60 tile opaque, so it covers whatever lies under it
        ' on the target.
        k.FillRectangle(Brushes.White, 0, 0, 30, 60)
        k.DrawString("{", fntc, Brushes.Black, 0, 0)

        ' The brace is stretched to 30 wide and bai tall, and shifted 10 left and 13 up from (xx,
        ' yy).
        g3.DrawImage(kc, xx - 10, yy - 13, 30, bai)
        k.Dispose()
        kc.Dispose()
    End Sub
    Public Sub gkakko(xx As Integer, yy As Integer, bai As Integer)
        Dim kc As New Bitmap(30, 60)
        Dim k As Graphics = Graphics.FromImage(kc)
        k.FillRectangle(Brushes.White, 0, 0, 30, 60)
        k.DrawString("{", fntc, Brushes.Black, 0, 0)

        ' Same as kakko, but it draws onto img through g instead of onto img3.
        g.DrawImage(kc, xx - 10, yy - 13, 30, bai)
        k.Dispose()
        kc.Dispose()
    End Sub
End Class
