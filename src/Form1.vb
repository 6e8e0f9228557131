''' <summary>
''' Serves as a launcher window that reopens other forms through Visual Basic default form instances
''' and sits at the screen's top-left corner. Each button handler closes its form before showing it,
''' so a click brings the form up anew rather than leaving an open copy as it was. Button9 reopens
''' eight forms in one click.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' If Form11 is open, Close disposes its default instance, and the next reference to Form11
        ' makes a new one, which Show then displays.
        Form11.Close()
        Form11.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form21.Close()
        Form21.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form31.Close()
        Form31.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Form41.Close()
        Form41.Show()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form51.Close()
        Form51.Show()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Form61.Close()
        Form61.Show()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Form71.Close()
        Form71.Show()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Form81.Close()
        Form81.Show()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Forms reopen from Form84 down to Form14, so Form14 is shown last.
        Form84.Close()
        Form84.Show()
        Form74.Close()
        Form74.Show()
        Form64.Close()
        Form64.Show()
        Form54.Close()
        Form54.Show()
        Form44.Close()
        Form44.Show()
        Form34.Close()
        Form34.Show()
        Form24.Close()
        Form24.Show()
        Form14.Close()
        Form14.Show()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Setting Top and Left in Load moves the window to screen position 0,0 before it first
        ' appears.
        Me.Top = 0
        Me.Left = 0
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Form85.Close()
        Form85.Show()
    End Sub
End Class
