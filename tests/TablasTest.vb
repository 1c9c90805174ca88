''' <summary>The table classes over dbTABLAS and the option lookup.</summary>
Public Class TablasTest

    Public Sub New()
        Reiniciar()
        ' The shared connection is replaced with a new, unopened one, and every table call below
        ' passes it in explicitly.
        ClsLogicaTicket.getConn = New MySql.Data.MySqlClient.MySqlConnection(Conexion)
    End Sub

    <Fact>
    Public Sub GetValorGuardaElDefectoYDespuesDevuelveLoGuardado()
        ' Looking up a missing option stores the default, the integer 30, as the text "30", with
        ' the description as given and an access value of 1. Adding 0 to acceso reads that column
        ' as a number.
        Assert.Equal("30", opciones.GetValor("Dias Tickets", 30))
        Assert.Equal({"30|Dias Tickets|1"}, Columna("SELECT CONCAT(valor, '|', descripcion, '|', acceso+0) FROM opciones"))
        ' The second lookup differs only in letter case and offers another default, yet it returns
        ' the stored "30" and adds no row. Matching ignores case, and a stored value wins over the
        ' default.
        Assert.Equal("30", opciones.GetValor("dias tickets", "60"))
        Assert.Equal("1", Ejecutar("SELECT COUNT(*) FROM opciones").ToString)
        Assert.Equal(ClsEnumeradosTaltavel.Acceso.MUYBAJO, ClsCacheTaltavel.lstOpciones.Single.acceso)
    End Sub

    <Fact>
    Public Sub ComentarioNuevoGuardarLeerCambiarClonarYBorrar()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis})
        Dim C As New ticket_coment
        ' A new comment starts with id 0, empty text and a fixed minimum date rather than Nothing.
        Assert.Equal({"0", "", "01/01/1900 00:00:00"}, {C.id_coment.ToString, C.texto, C.fechahora.ToString("dd/MM/yyyy HH:mm:ss")})
        C.texto = "Primero"
        C.id_usuario = Luis
        C.id_ticket = Id
        Dim IdComent = C.Insert(ClsLogicaTicket.getConn)
        ' Insert returns the new id. The unset minimum date is stored as NULL, not as a real date.
        Assert.Equal({IdComent & "|Primero|NULL"}, Columna("SELECT CONCAT_WS('|', id_coment, texto, IFNULL(fechahora, 'NULL')) FROM ticket_coment"))

        Dim Leido As New ticket_coment
        Leido.FillByTicketComentId(IdComent, ClsLogicaTicket.getConn)
        ' Reading by id also fills the related user and ticket objects.
        Assert.Equal({"Primero", "luis", "Red"}, {Leido.texto, Leido.Usuario.usuario, Leido.Ticket.titulo})
        ' A NULL fechahora reads back as the same minimum date, so the round trip keeps the
        ' default.
        Assert.Equal(New Date(1900, 1, 1), Leido.fechahora)

        Leido.texto = "Cambiado"
        Leido.Update(ClsLogicaTicket.getConn)
        ' The clone carries the ids, the text, the user and the ticket, and it is later used to
        ' delete the row.
        Dim Copia = Leido.Clone
        Assert.Equal({IdComent & "|Cambiado|" & Luis & "|" & Id}, {String.Join("|", Copia.id_coment, Copia.texto, Copia.id_usuario, Copia.id_ticket)})
        Assert.Equal({"Cambiado"}, ticket_coment.FillListByTicketId(Id, ClsLogicaTicket.getConn).Select(Function(x) x.texto))

        Copia.Delete(ClsLogicaTicket.getConn)
        Assert.Empty(ticket_coment.FillListByTicketId(Id, ClsLogicaTicket.getConn))
    End Sub

    <Fact>
    Public Sub UsuarioYTicketsPorIds()
        Dim U As New usuario With {.usuario = "marta", .id_suc = 1, .id_entidad = 1}
        Dim IdUsuario = U.Insert(ClsLogicaTicket.getConn)
        Dim Leido As New usuario
        Leido.FillByusuario(IdUsuario, ClsLogicaTicket.getConn)
        ' A user inserted with only a name, branch and entity reads back with an empty code and
        ' bloqueado False.
        Assert.Equal({"marta", "", "False"}, {Leido.usuario, Leido.codigo, Leido.bloqueado.ToString})
        Leido.bloqueado = True
        Leido.codigo = "M1"
        Leido.Update(ClsLogicaTicket.getConn)
        ' bloqueado True is stored as 1. The ?p0 placeholder takes the extra argument.
        Assert.Equal({"marta|M1|1"}, Columna("SELECT CONCAT(usuario, '|', codigo, '|', bloqueado) FROM usuario WHERE id_usuario=?p0", IdUsuario))
        Leido.Clone.Delete(ClsLogicaTicket.getConn)
        Assert.Equal("0", Ejecutar("SELECT COUNT(*) FROM usuario WHERE id_usuario=?p0", IdUsuario).ToString)

        Dim Id1 = NuevoTicket("Red", "Sin internet", Ana, {Luis})
        Dim Id2 = NuevoTicket("Toner", "Falta toner", Luis, {Ana, Juan})
        ' FillListIds loads several tickets from a list of ids, in no guaranteed order, so the
        ' result is sorted. New tickets have state "N".
        Dim Lista = ticket.FillListIds(New List(Of Integer) From {Id1, Id2}, ClsLogicaTicket.getConn)
        Assert.Equal({"Red|Sin internet|N|1", "Toner|Falta toner|N|2"}, Lista.Select(Function(t) String.Join("|", t.titulo, t.texto, t.estado, t.id_usuario)).OrderBy(Function(x) x))
        ' The recipient names are joined with ", " in alphabetical order.
        Assert.Equal("ana, juan", Lista.Single(Function(t) t.id_ticket = Id2).vUsuariosNombresSeparadoPorComa)
    End Sub

    <Fact>
    Public Sub LeerPorClaveYGuardarLaHoraDelTicket()
        NuevoTicket("Red", "Sin internet", Ana, {Luis})
        Dim Id = NuevoTicket("Toner", "Falta toner", Luis, {Ana, Juan})
        Dim T As New Clsticket With {.id_ticket = Id, .titulo = "Toner", .texto = "Falta toner", .id_usuario = Luis, .fechahora = New Date(2026, 12, 15, 10, 30, 0)}
        ' Leer returns a DataTable with only the ticket whose key is given, even though two
        ' tickets exist.
        Assert.Equal({"Toner"}, T.Leer(Id, ClsLogicaTicket.getConn).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("titulo"))))
        ' Update writes the fechahora set on the object, and the check confirms it to the second.
        T.Update(ClsLogicaTicket.getConn)
        Assert.Equal("2026-12-15 10:30:00", Ejecutar("SELECT DATE_FORMAT(fechahora, '%Y-%m-%d %H:%i:%s') FROM ticket WHERE id_ticket=?p0", Id))

        Dim Destinatario As New ticket_users With {.id_usuario = Juan}
        ' The lookup takes the ticket id, and id_usuario is set beforehand, so the loaded row
        ' keeps both keys of that pair.
        Destinatario.FillByticket_users(Id, ClsLogicaTicket.getConn)
        Assert.Equal({Id, Juan}, {Destinatario.id_ticket, Destinatario.id_usuario})
    End Sub

End Class
