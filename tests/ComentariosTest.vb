''' <summary>A ticket's description and comments, and closing it.</summary>
Public Class ComentariosTest

    Public Sub New()
        ' xUnit makes a new instance for each test, so every test starts from the same rows and
        ' ids.
        Reiniciar()
    End Sub

    Private Shared Function Caja(Frm As FrmTickets, IdComent As Integer) As TextBox
        ' Comment text boxes are named "CommentTextBox" plus the comment's id. The keyed indexer
        ' gives Nothing when no control has that name, which BorrarSoloTrasSi relies on.
        Return CType(Frm.ComentPanel.Controls("CommentTextBox" & IdComent), TextBox)
    End Function

    Private Shared Function Boton(Frm As FrmTickets, Nombre As String, IdComent As Integer) As Button
        Return CType(Frm.ComentPanel.Controls(Nombre & IdComent), Button)
    End Function

    ''' <summary>Types Texto into the next comment dialog and accepts it.</summary>
    Private Shared Function Escribir(Texto As String) As Timer
        ' Must be called before the click that opens the dialog, because that click blocks in the
        ' dialog's modal loop until OK closes it.
        Return Cuando(Of DlgComentario)(Sub(Dlg)
                                            Dlg.ComentarioTextBox.Text = Texto
                                            Dlg.OK_Button.PerformClick()
                                        End Sub)
    End Function

    <Fact>
    Public Sub SeleccionarMuestraDescripcionComentariosYPermisos()
        ' Luis writes a read-only ticket for Ana and Juan. The checks below show each recipient
        ' can edit and delete only their own comments, the author can edit and delete anyone's,
        ' and only the author may finalize.
        Dim Id = NuevoTicket("Solo luis", "Cambiar el toner", Luis, {Ana, Juan}, SoloLectura:=True)
        Dim DeAna = NuevoComentario(Id, "Lo pido hoy", Ana)
        Dim DeJuan = NuevoComentario(Id, "Yo tengo uno", Juan)

        Dim Frm = Abrir(Juan)
        Seleccionar(Frm, Id)
        Assert.Equal("Cambiar el toner", Frm.DescripcionTextBox.Text)
        Assert.StartsWith("Publicado por:ana  Fecha:", Caja(Frm, DeAna).Text)
        ' A comment box holds a header line, "Publicado por:" with the user, two spaces and
        ' "Fecha:", then a CRLF and the comment text.
        Assert.EndsWith(vbCrLf & "Lo pido hoy", Caja(Frm, DeAna).Text)
        Assert.StartsWith("Publicado por:juan", Caja(Frm, DeJuan).Text)
        Assert.False(Boton(Frm, "CommentEditButton", DeAna).Enabled OrElse Boton(Frm, "CommentDeleteButton", DeAna).Enabled)
        Assert.True(Boton(Frm, "CommentEditButton", DeJuan).Enabled AndAlso Boton(Frm, "CommentDeleteButton", DeJuan).Enabled)
        Assert.False(Frm.FinalizarToolStripButton.Enabled)
        Frm.Close()

        Frm = Abrir(Luis)
        Seleccionar(Frm, Id)
        Assert.True(Boton(Frm, "CommentEditButton", DeAna).Enabled AndAlso Boton(Frm, "CommentDeleteButton", DeJuan).Enabled)
        Assert.True(Frm.FinalizarToolStripButton.Enabled)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub NuevoComentarioYElVacioSeRechaza()
        Dim Id = NuevoTicket("Red", "Sin internet", Luis, {Ana})
        Dim Frm = Abrir(Ana)
        Seleccionar(Frm, Id)

        Escribir("Reinicie el router")
        Frm.NuevoComentarioToolStripButton.PerformClick()
        Assert.Equal({"Reinicie el router"}, Columna("SELECT texto FROM ticket_coment WHERE id_ticket=?p0 AND id_usuario=?p1", Id, Ana))
        Assert.Contains(Frm.ComentPanel.Controls.OfType(Of TextBox), Function(t) t.Text.EndsWith("Reinicie el router"))

        Dim Mensajes As New List(Of String)
        ' OK with an empty comment brings up the message box. It is answered with OK and its text
        ' kept, then Cancel closes the dialog with nothing saved.
        AlMensaje(DialogResult.OK, Mensajes)
        Cuando(Of DlgComentario)(Sub(Dlg)
                                     Dlg.OK_Button.PerformClick()
                                     Dlg.Cancel_Button.PerformClick()
                                 End Sub)
        Frm.NuevoComentarioToolStripButton.PerformClick()
        Assert.Equal({"Debe ingresar un comentario"}, Mensajes)
        Assert.Equal("1", Ejecutar("SELECT COUNT(*) FROM ticket_coment").ToString)
        Frm.Close()

        ' Pedro receives no ticket, so his list has no current row. Neither button adds a comment.
        ' The watcher is disposed because a dialog may never appear to stop it, and it would
        ' otherwise fire in a later window.
        Frm = Abrir(Pedro)
        Dim Reloj = Escribir("Sin ticket")
        Frm.NuevoComentarioToolStripButton.PerformClick()
        Frm.FinalizarToolStripButton.PerformClick()
        Reloj.Dispose()
        Assert.Equal("1", Ejecutar("SELECT COUNT(*) FROM ticket_coment").ToString)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub EditarReemplazaTextoAutorYHora()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis})
        Dim IdComent = NuevoComentario(Id, "Texto viejo", Luis)
        ' Backdating makes the fechahora comparison below show that editing stores a new time.
        Ejecutar("UPDATE ticket_coment SET fechahora='2020-01-01' WHERE id_coment=?p0", IdComent)
        Dim Frm = Abrir(Ana)
        Seleccionar(Frm, Id)

        Dim Vieja = Caja(Frm, IdComent)
        Dim Mostrado As String = Nothing
        Cuando(Of DlgComentario)(Sub(Dlg)
                                     Mostrado = Dlg.ComentarioTextBox.Text
                                     Dlg.ComentarioTextBox.Text = "Texto nuevo"
                                     Dlg.OK_Button.PerformClick()
                                 End Sub)
        Boton(Frm, "CommentEditButton", IdComent).PerformClick()
        Assert.Equal("Texto viejo", Mostrado)
        ' "Texto nuevo|1|1" means the new text, id_usuario 1 (Ana, the editor, replacing Luis as
        ' author), and a true result for the time comparison.
        Assert.Equal({"Texto nuevo|1|1"}, Columna("SELECT CONCAT(texto, '|', id_usuario, '|', fechahora > '2020-01-01') FROM ticket_coment"))
        Assert.EndsWith("Texto nuevo", Caja(Frm, IdComent).Text)
        ' The panel's comment boxes are rebuilt after an edit, so the box read before it is
        ' disposed.
        Assert.True(Vieja.IsDisposed)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub BorrarSoloTrasSi()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis})
        Dim IdComent = NuevoComentario(Id, "Borrame", Luis)
        Dim Frm = Abrir(Ana)
        Seleccionar(Frm, Id)

        ' Each answer is armed before the click that shows the confirmation.
        AlMensaje(DialogResult.No)
        Boton(Frm, "CommentDeleteButton", IdComent).PerformClick()
        Assert.Equal({"Borrame"}, Columna("SELECT texto FROM ticket_coment"))

        AlMensaje(DialogResult.Yes)
        Boton(Frm, "CommentDeleteButton", IdComent).PerformClick()
        Assert.Empty(Columna("SELECT texto FROM ticket_coment"))
        Assert.Null(Caja(Frm, IdComent))
        Frm.Close()
    End Sub

    <Fact>
    Public Sub FinalizarGuardaElMotivoYCierra()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis})
        ' A second open ticket shows that the list keeps the others once the finalized ticket
        ' drops out of it.
        NuevoTicket("Otro", "sigue abierto", Ana, {Luis})
        Dim Frm = Abrir(Ana)
        Seleccionar(Frm, Id)

        ' Finalizing asks for its reason in the comment dialog. That text is stored as a comment
        ' of the ticket and the state becomes "C".
        Escribir("Resuelto")
        Frm.FinalizarToolStripButton.PerformClick()
        Assert.Equal({"Resuelto"}, Columna("SELECT texto FROM ticket_coment WHERE id_ticket=?p0", Id))
        Assert.Equal("C", Ejecutar("SELECT estado FROM ticket WHERE id_ticket=?p0", Id))
        Assert.Equal({"Otro"}, Titulos(Frm))
        Frm.VerToolStripButton.PerformClick()
        ' After VerToolStripButton the list shows only the closed ticket.
        Assert.Equal({"Red"}, Titulos(Frm))
        Frm.Close()
    End Sub

End Class
