Imports MySql.Data.MySqlClient

''' <summary>The open list, its views and its search.</summary>
Public Class ListaTest

    ''' <summary>
    ''' Reiniciar runs in the constructor, and xUnit builds a new instance of the class for each
    ''' Fact, so every test starts from the state it sets up.
    ''' </summary>
    Public Sub New()
        Reiniciar()
    End Sub

    <Fact>
    Public Sub ListaLosAbiertosDelUsuarioYCerrarCierra()
        ' Only the first two tickets should be listed for Ana: one she wrote and one addressed to
        ' her. The third involves neither of them, and the fourth has status "C", which the open
        ' list leaves out.
        NuevoTicket("Escrito por ana", "a luis", Ana, {Luis})
        NuevoTicket("Recibido por ana", "de luis", Luis, {Ana})
        NuevoTicket("Ajeno", "de juan a pedro", Juan, {Pedro})
        NuevoTicket("Cerrado", "de luis", Luis, {Ana}, "C")
        Dim Frm = Abrir(Ana)
        Assert.Equal("Sistema de Tickets", Frm.Text)
        ' The order of the grid rows is not part of the check, so the titles are sorted before
        ' they are compared.
        Assert.Equal({"Escrito por ana", "Recibido por ana"}, Titulos(Frm).OrderBy(Function(t) t))
        Frm.TicketDataGridView.Refresh()
        ' Rows are keyed by their title cell, so the titles in this test must be unique or
        ' ToDictionary throws.
        Dim Colores = Frm.TicketDataGridView.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells(Frm.tituloDataGridView.Name).Value), Function(r) r.DefaultCellStyle.BackColor)
        ' A ticket the user wrote is shown in light green, and a ticket the user received must not
        ' be.
        Assert.Equal(Color.LightGreen, Colores("Escrito por ana"))
        Assert.NotEqual(Color.LightGreen, Colores("Recibido por ana"))
        ' The close button has to dispose the form, not just hide it.
        Frm.CerrarButton.PerformClick()
        Assert.True(Frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub UnProgramaLaAbreConSuConexion()
        NuevoTicket("Para luis", "texto", Ana, {Luis})
        ' The form receives a connection that is already open, and the test checks that the logic
        ' class keeps that same instance as its shared connection.
        Using Conn As New MySqlConnection(Conexion)
            Conn.Open()
            Dim Frm As New FrmTickets(Luis, Conn)
            Frm.Show()
            Assert.Same(Conn, ClsLogicaTicket.getConn)
            Assert.Equal({"Para luis"}, Titulos(Frm))
            Frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub VerCerradosYVerNuevos()
        NuevoTicket("Abierto", "texto", Ana, {Luis})
        NuevoTicket("Cerrado", "texto", Ana, {Luis}, "C")
        Dim Frm = Abrir(Ana)
        ' The first click switches to closed tickets. The caption changes to "Ver Nuevos", and
        ' creating, commenting, finalizing and refreshing are all disabled.
        Frm.VerToolStripButton.PerformClick()
        Assert.Equal({"Cerrado"}, Titulos(Frm))
        Assert.Equal("Ver Nuevos", Frm.VerToolStripButton.Text)
        Assert.False(Frm.NuevoToolStripButton.Enabled OrElse Frm.NuevoComentarioToolStripButton.Enabled OrElse Frm.FinalizarToolStripButton.Enabled OrElse Frm.RefreshToolStripButton.Enabled)
        Frm.VerToolStripButton.PerformClick()
        Assert.Equal({"Abierto"}, Titulos(Frm))
        Assert.Equal("Ver Cerrados", Frm.VerToolStripButton.Text)
        ' After switching back to open tickets, only the new and refresh buttons are checked for
        ' being enabled again.
        Assert.True(Frm.NuevoToolStripButton.Enabled AndAlso Frm.RefreshToolStripButton.Enabled)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub BuscarPorUnaPalabraDelTexto()
        ' Only "Equipo" should match. "Ajeno" also contains the word but belongs to other users,
        ' so the search stays within Ana's tickets, and "Red" is hers but lacks the word.
        NuevoTicket("Equipo", "La impresora no imprime", Ana, {Luis})
        NuevoTicket("Red", "Sin internet", Luis, {Ana})
        NuevoTicket("Ajeno", "otra impresora", Juan, {Pedro})
        Dim Frm = Abrir(Ana)
        Frm.textoToolStripTextBox.Text = "impresora"
        Frm.FillByTextoToolStripButton.PerformClick()
        Assert.Equal({"Equipo"}, Titulos(Frm))
        ' While a search result is shown, creating a new ticket is disabled.
        Assert.False(Frm.NuevoToolStripButton.Enabled)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub RefrescarMuestraUnTicketNuevo()
        Dim Frm = Abrir(Ana)
        Assert.Empty(Titulos(Frm))
        ' A ticket created after the form has opened only appears once Refresh reloads the list.
        NuevoTicket("Posterior", "texto", Luis, {Ana})
        Frm.RefreshToolStripButton.PerformClick()
        Assert.Equal({"Posterior"}, Titulos(Frm))
        Frm.Close()
    End Sub

End Class
