' Modal dialog that insists on a non-empty comment and exposes it in Comentario when it closes
' with OK.
Imports Tickets.ClsLogicaTicket

Public Class DlgComentario

    Public Comentario As String
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any character counts, so a comment made only of spaces is accepted.
        If ComentarioTextBox.Text.Length > 0 Then
            Me.Comentario = ComentarioTextBox.Text
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Debe ingresar un comentario", "Atencion", MessageBoxButtons.OK)
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' While the box has focus, Enter no longer triggers OK; Leave restores the accept button.
    ''' </summary>
    Private Sub ComentarioTextBox_Enter(sender As Object, e As EventArgs) Handles ComentarioTextBox.Enter
        AcceptButton = Nothing
    End Sub

    Private Sub ComentarioTextBox_Leave(sender As Object, e As EventArgs) Handles ComentarioTextBox.Leave
        AcceptButton = OK_Button
    End Sub
End Class
