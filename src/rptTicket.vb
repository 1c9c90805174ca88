' Fills the ticket report's header fields from a ticket, then either binds its comments, oldest
' first, or hides the comments section.
Imports Telerik.Reporting
Imports Telerik.Reporting.Drawing

Partial Public Class rptTicket

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub CargarDatos(Ticket As ticket, conComentarios As Boolean)
        With Ticket
            tbxSubtitulo.Value = .titulo
            tbxUsuarios.Value = .vUsuariosNombresSeparadoPorComa
            tbxAsunto.Value = .texto
            If conComentarios = True Then
                ' ToList materializes the projection (id, text, time, author name) before binding
                ' it to the crosstab.
                Crosstab1.DataSource = (From tc In .lstTicketComent Select tc.id_coment, comentario = tc.texto, tc.fechahora, usuario = tc.Usuario.usuario).OrderBy(Function(c) c.fechahora).ToList()
            Else
                lblComentarios.Visible = False
                Crosstab1.Visible = False
            End If

        End With
    End Sub


End Class
