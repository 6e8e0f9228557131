Public Class Form84

    ' The examples are made on a Form81 of this page's own, so the set on the open Form81 stays.
    Friend f81 As New Form81

    ''' <summary>
    ''' Shows a question sheet with one example of each type 問題1–問題6 in slots 1–6.
    ''' </summary>
    Private Sub Form84_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For now As Integer = 1 To 6
            f81.monslot(now, now)
        Next
        PictureBox1.Image = f81.kumihan(False)
    End Sub
End Class
