Public Class Form83

    ''' <summary>
    ''' Composes the answer sheet from Form81's six slots, shows a copy and prints it.
    ''' </summary>
    Private Sub Form83_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.Image = Form81.kumihan(True)
        Form81.insatu(PictureBox1.Image)
    End Sub
End Class
