Imports System.Reflection

''' <summary>A new ticket and its recipients.</summary>
Public Class DestinatariosTest

    Public Sub New()
        Reiniciar()
    End Sub

    Private Shared Function Items(Lista As CheckedListBox) As String()
        ' A CheckedListBox item's ToString here is the user name.
        Return Lista.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray
    End Function

    Private Shared Function Marcados(Lista As CheckedListBox) As String()
        Return Lista.CheckedItems.Cast(Of Object).Select(Function(i) i.ToString).ToArray
    End Function

    <Fact>
    Public Sub NuevoTicketConDosDestinatarios()
        Dim Frm = Abrir(Ana)
        Dim Todas As String() = Nothing, DeNorte As String() = Nothing
        Dim Mensajes As New List(Of String)
        ' The new-ticket window is modal, so the whole form is driven from inside the watcher.
        ' AlMensaje is armed there, before Guardar shows the success message.
        Cuando(Of FrmNewTicket)(Sub(Nuevo)
                                    ' "TODAS" lists the users of every branch except sofia, who is
                                    ' blocked, and includes Ana herself. The test sorts the list
                                    ' before comparing, so the order of the items is not checked.
                                    Nuevo.SucursalComboBox.Text = "TODAS"
                                    Todas = Items(Nuevo.NyaCheckedListBox)
                                    Nuevo.SucursalComboBox.Text = "Norte"
                                    DeNorte = Items(Nuevo.NyaCheckedListBox)
                                    Nuevo.SeleccionarTodoToolStripMenuItem.PerformClick()
                                    Nuevo.TituloTextBox.Text = "Servidor caido"
                                    Nuevo.TextoTextBox.Text = "No responde el servidor"
                                    Nuevo.ReadOnlyCheckBox.Checked = True
                                    AlMensaje(DialogResult.OK, Mensajes)
                                    Nuevo.GuardarButton.PerformClick()
                                End Sub)
        Frm.NuevoToolStripButton.PerformClick()
        Frm.Close()

        Assert.Equal({"ana", "juan", "luis", "pedro"}, Todas.OrderBy(Function(u) u))
        Assert.Equal({"juan", "pedro"}, DeNorte)
        Assert.Equal({"Ticket creado con exito"}, Mensajes)
        ' readonly+0 turns the BIT into 1. id_usuario 1 is Ana, the author, and a new ticket
        ' starts in state "N".
        Assert.Equal({"Servidor caido|No responde el servidor|1|1|N"}, Columna("SELECT CONCAT(titulo, '|', texto, '|', id_usuario, '|', readonly+0, '|', estado) FROM ticket"))
        ' The ids 3 and 4 are Juan and Pedro, the two Norte users checked by selecting all.
        Assert.Equal({"3", "4"}, Columna("SELECT id_usuario FROM ticket_users ORDER BY id_usuario"))
        For Each Destinatario In {Juan, Pedro}
            Frm = Abrir(Destinatario)
            Assert.Equal({"Servidor caido"}, Titulos(Frm))
            Frm.Close()
        Next
    End Sub

    ''' <summary>Fills a subject and a description and checks the first recipient.</summary>
    Private Shared Sub Completar(Nuevo As FrmNewTicket)
        Nuevo.TituloTextBox.Text = "Asunto"
        Nuevo.TextoTextBox.Text = "Detalle"
        Nuevo.NyaCheckedListBox.SetItemChecked(0, True)
    End Sub

    <Fact>
    Public Sub SinAsuntoDetalleODestinatarioNoGuarda()
        Dim Frm = Abrir(Ana)
        Dim Nuevo As New FrmNewTicket
        ' Shown non-modally, so each Guardar click returns and the ErrorProvider message can be
        ' read.
        Nuevo.Show()
        Completar(Nuevo)
        Dim Errores As New List(Of String)
        Dim Vaciar As Action() = {Sub() Nuevo.TituloTextBox.Text = "", Sub() Nuevo.TextoTextBox.Text = "", Sub() Nuevo.NyaCheckedListBox.SetItemChecked(0, False)}
        Dim Campos As Control() = {Nuevo.TituloTextBox, Nuevo.TextoTextBox, Nuevo.NyaCheckedListBox}
        ' Each pass empties one field, tries to save, reads that field's error, then fills
        ' everything again, so every save lacks only one field.
        For i = 0 To 2
            Vaciar(i)()
            Nuevo.GuardarButton.PerformClick()
            Errores.Add(Nuevo.ErrorProvider1.GetError(Campos(i)))
            Completar(Nuevo)
        Next
        Assert.Equal({"Ingrese el asunto", "Ingrese el detalle", "Seleccione por lo menos 1 destinatario"}, Errores)
        ' DialogResult None shows the window was never accepted.
        Assert.Equal(DialogResult.None, Nuevo.DialogResult)
        Assert.Equal("0", Ejecutar("SELECT COUNT(*) FROM ticket").ToString)
        Nuevo.Close()
        Frm.Close()
    End Sub

    <Fact>
    Public Sub SiFallaUnDestinatarioNoQuedaElTicket()
        Dim Frm = Abrir(Ana)
        Dim Nuevo As New FrmNewTicket
        Nuevo.Show()
        Completar(Nuevo)
        ' Renaming the checked user in the database makes saving that recipient fail. The test
        ' expects one message, the window left open, and no ticket row, so the ticket insert does
        ' not outlast the failure.
        Ejecutar("UPDATE usuario SET usuario='renombrado' WHERE usuario=?p0", Nuevo.NyaCheckedListBox.CheckedItems(0))
        Dim Mensajes As New List(Of String)
        AlMensaje(DialogResult.OK, Mensajes)
        Nuevo.GuardarButton.PerformClick()
        Assert.Single(Mensajes)
        Assert.Equal(DialogResult.None, Nuevo.DialogResult)
        Assert.Equal("0", Ejecutar("SELECT COUNT(*) FROM ticket").ToString)
        Nuevo.Close()
        Frm.Close()
    End Sub

    <Fact>
    Public Sub VerDestinatariosNumerados()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis, Juan})
        Dim Frm = Abrir(Ana)
        Seleccionar(Frm, Id)
        Frm.VerDestinatariosToolStripMenuItem.PerformClick()
        ' Reads the private tooltip_window of Mono's ToolTip to get the text actually shown.
        Dim Ventana = CType(GetType(ToolTip).GetField("tooltip_window", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Frm.ToolTip1), Control)
        Assert.Equal("Destinatarios", Frm.ToolTip1.ToolTipTitle)
        ' Recipients are numbered from 1 in the order their rows were inserted, and each line ends
        ' with a CRLF.
        Assert.Equal("1 - luis" & vbCrLf & "2 - juan" & vbCrLf, Ventana.Text)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub ModificarDestinatariosDeUnaSucursal()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis, Juan})
        Dim Frm = Abrir(Ana)
        Seleccionar(Frm, Id)
        Dim Lista As String() = Nothing, Actuales As String() = Nothing
        Dim Estados As New List(Of CheckState), Todos As New List(Of Integer)
        Cuando(Of FrmNewDest)(Sub(Dest)
                                  ' Only Central users, ana and luis, are listed, so Juan from
                                  ' Norte does not appear. Of them only luis is checked, which
                                  ' leaves the select-all box Indeterminate.
                                  Lista = Items(Dest.NyaCheckedListBox)
                                  Actuales = Marcados(Dest.NyaCheckedListBox)
                                  Estados.Add(Dest.SelectAllCheckBox.CheckState)
                                  ' Unchecking select-all clears every item and checking it marks
                                  ' both, which gives the counts 0 and 2.
                                  Dest.SelectAllCheckBox.Checked = False
                                  Todos.Add(Dest.NyaCheckedListBox.CheckedItems.Count)
                                  Dest.SelectAllCheckBox.Checked = True
                                  Todos.Add(Dest.NyaCheckedListBox.CheckedItems.Count)
                                  ' Luis is unchecked, leaving only ana. The select-all state is
                                  ' then read again and is Indeterminate.
                                  Dest.NyaCheckedListBox.SetItemChecked(1, False)
                                  Dest.NyaCheckedListBox.SelectedIndex = 1
                                  Estados.Add(Dest.SelectAllCheckBox.CheckState)
                                  Dest.GuardarButton.PerformClick()
                              End Sub)
        Frm.ReasignarDestinatariosToolStripMenuItem.PerformClick()
        Frm.Close()

        Assert.Equal({"ana", "luis"}, Lista)
        Assert.Equal({"luis"}, Actuales)
        Assert.Equal({0, 2}, Todos)
        Assert.Equal({CheckState.Indeterminate, CheckState.Indeterminate}, Estados.ToArray)
        ' Saving adds Ana and removes Luis. Juan, who was never listed, keeps his row, giving ids
        ' 1 and 3.
        Assert.Equal({"1", "3"}, Columna("SELECT id_usuario FROM ticket_users WHERE id_ticket=?p0 ORDER BY id_usuario", Id))
    End Sub

End Class
