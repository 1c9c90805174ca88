Imports System.Reflection
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database (TICKETS_TEST_DB, else MariaDB on this machine), its rows, and ways to
''' answer the program's windows as a user would.
''' </summary>
Public Module Ayuda

    ''' <summary>
    ''' The TICKETS_TEST_DB environment variable, when set, replaces this default connection string
    ''' to a server on this machine.
    ''' </summary>
    Public ReadOnly Conexion As String = If(Environment.GetEnvironmentVariable("TICKETS_TEST_DB"),
        "server=127.0.0.1;port=3306;database=taltavel;user id=tickets;password=tickets")

    ' Users: 1 ana and 2 luis in Central (1), 3 juan, 4 pedro and 5 sofia (blocked) in Norte (2).
    Public Const Ana = 1, Luis = 2, Juan = 3, Pedro = 4

    ''' <summary>
    ''' TRUNCATE resets each table's AUTO_INCREMENT in MySQL and MariaDB. The inserts below
    ''' therefore give branches the ids 1 to 3 and users the ids 1 to 5, which the constants Ana,
    ''' Luis, Juan and Pedro rely on. The users' order also matches the entidad rows, so each user's
    ''' id_entidad equals its own id.
    ''' </summary>
    Public Sub Reiniciar()
        For Each Tabla In {"ticket", "ticket_users", "ticket_coment", "usuario", "entidad", "sucursales", "opciones"}
            Ejecutar("TRUNCATE TABLE " & Tabla)
        Next
        Ejecutar("INSERT INTO sucursales (sucursal, bloqueado) VALUES ('Central', 0), ('Norte', 0), ('Cerrada', 1)")
        Ejecutar("INSERT INTO entidad (nya, mail) VALUES ('Ana', 'a@x'), ('Luis', 'l@x'), ('Juan', 'j@x'), ('Pedro', 'p@x'), ('Sofia', 's@x')")
        Ejecutar("INSERT INTO usuario (usuario, id_entidad, id_suc, bloqueado) VALUES ('ana', 1, 1, 0), ('luis', 2, 1, 0), ('juan', 3, 2, 0), ('pedro', 4, 2, 0), ('sofia', 5, 2, 1)")
        ' The opciones table was just emptied. Clearing the cache makes the next read of
        ' lstOpciones load from the database again instead of keeping an earlier test's list.
        ClsCacheTaltavel.lstOpciones = Nothing
    End Sub

    ''' <summary>
    ''' Opens a new connection for each call. Valores are bound in order as ?p0, ?p1 and so on. A
    ''' statement starting with "INSERT" (case-sensitive, no leading space) returns the new row's
    ''' id, which is a Long. Any other statement returns ExecuteScalar's first column of the first
    ''' row, or Nothing when there is none.
    ''' </summary>
    Public Function Ejecutar(Sql As String, ParamArray Valores() As Object) As Object
        Using Conn As New MySqlConnection(Conexion), Cmd As New MySqlCommand(Sql, Conn)
            Conn.Open()
            For i = 0 To Valores.Length - 1
                Cmd.Parameters.AddWithValue("?p" & i, Valores(i))
            Next
            Dim Valor = Cmd.ExecuteScalar()
            Return If(Sql.StartsWith("INSERT"), Cmd.LastInsertedId, Valor)
        End Using
    End Function

    ''' <summary>
    ''' Gives the first column of every row as text, in the query's own order, with parameters bound
    ''' as in Ejecutar.
    ''' </summary>
    Public Function Columna(Sql As String, ParamArray Valores() As Object) As List(Of String)
        Using Da As New MySqlDataAdapter(Sql, Conexion)
            For i = 0 To Valores.Length - 1
                Da.SelectCommand.Parameters.AddWithValue("?p" & i, Valores(i))
            Next
            Dim Dt As New DataTable
            Da.Fill(Dt)
            Return Dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToList
        End Using
    End Function

    ''' <summary>
    ''' Writes the ticket and one ticket_users row per recipient straight to the database, without
    ''' going through the forms. The result is the new ticket's id.
    ''' </summary>
    Public Function NuevoTicket(Titulo As String, Texto As String, Autor As Integer, Destinatarios As Integer(), Optional Estado As String = "N", Optional SoloLectura As Boolean = False) As Integer
        Dim Id = CInt(Ejecutar("INSERT INTO ticket (titulo, fechahora, texto, estado, id_usuario, readonly) VALUES (?p0, NOW(), ?p1, ?p2, ?p3, ?p4)", Titulo, Texto, Estado, Autor, SoloLectura))
        For Each d In Destinatarios
            Ejecutar("INSERT INTO ticket_users (id_ticket, id_usuario) VALUES (?p0, ?p1)", Id, d)
        Next
        Return Id
    End Function

    Public Function NuevoComentario(IdTicket As Integer, Texto As String, Autor As Integer) As Integer
        Return CInt(Ejecutar("INSERT INTO ticket_coment (fechahora, texto, id_usuario, id_ticket) VALUES (NOW(), ?p0, ?p1, ?p2)", Texto, Autor, IdTicket))
    End Function

    Public Function Abrir(IdUsuario As Integer) As FrmTickets
        Dim Frm As New FrmTickets(IdUsuario, Conexion)
        ' Show raises Load. DoEvents then handles the messages queued by showing the window,
        ' before a test reads the grid.
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>The titles the window lists, in its order.</summary>
    Public Function Titulos(Frm As FrmTickets) As List(Of String)
        Return Frm.TicketDataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(Frm.tituloDataGridView.Name).Value)).ToList
    End Function

    Public Function Fila(Frm As FrmTickets, IdTicket As Integer) As DataGridViewRow
        ' First throws when the window does not list that ticket.
        Return Frm.TicketDataGridView.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(Frm.id_ticketDataGridView.Name).Value) = IdTicket)
    End Function

    ''' <summary>Clicks the ticket's row, as the user selects it.</summary>
    Public Sub Seleccionar(Frm As FrmTickets, IdTicket As Integer)
        ' Setting CurrentCell moves the current row as a click would. DoEvents lets the handlers
        ' of that change finish before the test asserts.
        Frm.TicketDataGridView.CurrentCell = Fila(Frm, IdTicket).Cells(Frm.tituloDataGridView.Name)
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the tickets' rows together, as a user does with Ctrl.</summary>
    Public Sub SeleccionarVarios(Frm As FrmTickets, ParamArray Ids() As Integer)
        ' Clearing first leaves only the given rows selected. No DoEvents follows.
        Frm.TicketDataGridView.ClearSelection()
        For Each Id In Ids
            Fila(Frm, Id).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Runs Accion on the first visible window that matches, once the caller's next modal loop
    ''' shows it. Disposing the returned timer stops waiting.
    ''' </summary>
    Public Function Cuando(Of T As Form)(Accion As Action(Of T), Optional Condicion As Func(Of Form, Boolean) = Nothing) As Timer
        ' The Tick handler only runs while a message loop is pumping. That is how Accion reaches a
        ' dialog or message box that a blocking PerformClick has opened with its own modal loop.
        ' The timer polls every 50 ms until a match appears.
        Dim Reloj As New Timer With {.Interval = 50}
        AddHandler Reloj.Tick, Sub()
                                   Dim Frm = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible AndAlso (Condicion Is Nothing OrElse Condicion(f)))
                                   If Frm Is Nothing Then Return
                                   ' Stopping before Accion makes it run once, even when Accion
                                   ' itself opens another modal loop in which Tick could fire
                                   ' again.
                                   Reloj.Stop()
                                   Accion(Frm)
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function

    ''' <summary>
    ''' Answers the next message box with the button of Respuesta; its text is added to Textos.
    ''' </summary>
    Public Sub AlMensaje(Respuesta As DialogResult, Optional Textos As List(Of String) = Nothing)
        Cuando(Of Form)(Sub(Msg)
                            ' Reads the private field msgbox_text of a MessageBoxForm, the form
                            ' Mono's Windows Forms uses for message boxes.
                            If Textos IsNot Nothing Then Textos.Add(CStr(Msg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Msg)))
                            ' The button is found by the DialogResult's name as text: Yes gives
                            ' "Yes" and No gives "No". First throws when no button has that
                            ' caption.
                            Msg.Controls.OfType(Of Button).First(Function(b) b.Text = Respuesta.ToString).PerformClick()
                        End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
    End Sub

End Module
