Public Class Form85

    ''' <summary>
    ''' Fills Form81's six slots with the ticked types in turn, keeps its monnum, and prints both
    ''' sheets through Form82 and Form83 as Form81's Button8 does.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cb() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6}
        Dim syu As New List(Of Integer)
        For i As Integer = 1 To 6
            If cb(i - 1).Checked Then syu.Add(i)
        Next

        If syu.Count = 0 Then
            MessageBox.Show("問題が選ばれていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim mnum As Integer = Form81.monnum
            For now As Integer = 1 To 6
                Form81.monslot(now, syu((now - 1) Mod syu.Count))
            Next
            Form81.monnum = mnum

            Form82.Close()
            Form82.Show()
            Form83.Close()
            Form83.Show()
        End If
    End Sub
End Class
