Public Class Form82

    ''' <summary>
    ''' Composes the question sheet from Form81's six slots, shows a copy and prints it.
    ''' </summary>
    Private Sub Form82_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.Image = Form81.kumihan(False)
        Form81.insatu(PictureBox1.Image)
    End Sub
End Class
