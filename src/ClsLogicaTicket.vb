' Runs the ticket module's database work. It creates tickets, sets their recipients branch by
' branch, adds, edits and deletes comments, and closes tickets. It also reads tickets, comments,
' branches and users into DataTables. Every method works through getConn, a connection held in a
' shared field, so all instances use one connection, which is opened on first use. newTicket
' passes the instance's transaction from IniciarTrn to Clsticket.Insert, and the other statements
' build their own MySqlCommand on the same connection. Some results are meant to feed each other:
' the branch list's 'TODAS' row has id 0, and FillByUsuarios drops its branch filter for ids of 0
' or less.
Imports MySql.Data.MySqlClient
Public Class ClsLogicaTicket
    ''' <summary>
    ''' Because the field is shared, one connection serves every instance and every shared caller;
    ''' it is built from the settings string but not opened here.
    ''' </summary>
    Private Shared _conn As New MySqlConnection(My.Settings.taltavelConnectionString)
    Private trn As MySqlTransaction

    Public Shared Property getConn() As MySqlConnection
        Get
            Try
                ' Only a Closed connection is reopened; one in any other state is returned as it
                ' is. A failure to open is rethrown as a plain Exception whose message is "Error"
                ' followed by the original message.
                If _conn.State = ConnectionState.Closed Then
                    _conn.Open()
                End If
                Return _conn
            Catch ex As Exception
                Throw New Exception("Error" & ex.Message)
            End Try
        End Get
        Set(ByVal value As MySqlConnection)
            ' Replaces the connection for all instances; the next Get opens it if it is Closed.
            _conn = value
        End Set
    End Property
    Public Sub IniciarTrn()
        ' Begins a repeatable-read transaction on the shared connection and keeps it on this
        ' instance; until this is called, getTrn returns Nothing.
        trn = getConn.BeginTransaction(IsolationLevel.RepeatableRead, "")
    End Sub
    ReadOnly Property getTrn() As MySqlTransaction
        Get
            Return trn
        End Get
    End Property
    Public Function newTicket(ByVal Titulo As String, ByVal Texto As String, ByVal idUsuario As Integer, ByVal SoloLectura As Boolean) As Integer

        ' Builds a Clsticket from the arguments and returns whatever its Insert returns for the
        ' shared connection and this instance's transaction.
        Return (New Clsticket With {.titulo = Titulo, .texto = Texto, .id_usuario = idUsuario, .sololectura = SoloLectura}).Insert(getConn, getTrn)

    End Function
    ''' <summary>
    ''' Replaces only the recipients of one ticket who belong to branch id_Suc, and leaves
    ''' recipients from other branches in place. For example, ticket 5, branch 2 and usernames
    ''' {"u1","u2"} first deletes ticket 5's branch-2 recipients. It then inserts two rows, looking
    ''' up each user id by username.
    ''' </summary>
    Public Sub newTicketUser(ByVal idTicket As Integer, ByVal Usuarios As ArrayList, ByVal id_Suc As Integer)
        Dim com As New MySqlCommand

        With com
            .Connection = getConn
            .CommandText = "DELETE FROM ticket_users WHERE id_ticket=?id_ticket AND id_usuario IN (SELECT id_usuario FROM usuario WHERE id_suc=?id_suc)"
            .Parameters.AddWithValue("?id_ticket", idTicket)
            .Parameters.AddWithValue("?id_suc", id_Suc)
            .ExecuteNonQuery()
            ' The same command is reused, so ?id_ticket keeps the value added for the DELETE;
            ' ?id_suc stays in the collection although this text does not use it.
            .CommandText = "INSERT INTO ticket_users
 (id_ticket, id_usuario)
 VALUES (?id_ticket, (select id_usuario from usuario where usuario=?Usuario limit 1))"
            With .Parameters
                ' The parameter is added once and its value is overwritten for each username. The
                ' subquery takes one matching user id because of limit 1.
                .Add("Usuario", MySqlDbType.[String], 60)
                For i As Int16 = 0 To Usuarios.Count - 1
                    .Item("Usuario").Value = Usuarios(i).ToString
                    com.ExecuteNonQuery()
                Next
            End With
        End With

    End Sub
    ''' <summary>
    ''' Inserts a comment stamped with the server's now(). The return value is the new row's
    ''' auto-increment id from LastInsertedId, narrowed to Integer.
    ''' </summary>
    Public Function newComentario(ByVal idTicket As Integer, ByVal Texto As String, ByVal idUsuario As Integer) As Integer
        Dim com As New MySqlCommand
        With com
            .Connection = getConn
            .CommandText = "INSERT INTO ticket_coment
 (fechahora, texto, id_usuario, id_ticket)
 VALUES     (now(), ?texto, ?id_usuario, ?id_ticket)"
            With .Parameters
                .AddWithValue("texto", Texto)
                .AddWithValue("id_usuario", idUsuario)
                .AddWithValue("id_ticket", idTicket)
            End With
            .ExecuteNonQuery()
            Return com.LastInsertedId
        End With
    End Function
    ''' <summary>
    ''' Overwrites text, author and timestamp, so the comment shows whoever edited it last and when;
    ''' an id that matches nothing updates no rows.
    ''' </summary>
    Public Sub updateComentario(ByVal IdComentario As Integer, ByVal Texto As String, ByVal idUsuario As Integer)
        Dim com As New MySqlCommand
        With com
            .Connection = getConn
            .CommandText = "UPDATE ticket_coment
 set texto=?texto,id_usuario=?id_usuario,fechahora=now()
 where id_coment=?id_coment"
            With .Parameters
                .AddWithValue("id_coment", IdComentario)
                .AddWithValue("id_usuario", idUsuario)
                .AddWithValue("texto", Texto)
            End With
            .ExecuteNonQuery()
        End With
    End Sub
    Public Sub deleteComentario(ByVal IdComentario As Integer)
        Dim com As New MySqlCommand
        With com
            .Connection = getConn
            .CommandText = "DELETE FROM ticket_coment
 where id_coment=?id_coment"
            With .Parameters
                .AddWithValue("id_coment", IdComentario)
            End With
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Marks the ticket closed by setting estado to 'C', the value the Estado overload of
    ''' FillByTickets can filter on; no rows are removed.
    ''' </summary>
    Public Sub closeTicket(ByVal IdTicket As Integer)
        Dim com As New MySqlCommand
        With com
            .Connection = getConn
            .CommandText = "UPDATE ticket
 set estado='C'
 where id_ticket=?id_ticket"
            With .Parameters
                .AddWithValue("id_ticket", IdTicket)
            End With
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' This is the class's default property: it takes a comma-separated list of ticket ids and
    ''' returns one row per ticket for printing.
    ''' </summary>
    Default Public ReadOnly Property getTicket2Print(ByVal Ids As String) As DataTable
        Get
            ' Keeps only the parts that parse as integers and writes each back from the parsed
            ' number; for example "3, x,07" yields the IN list "3,7".
            Dim listaIds As New List(Of String)
            If Ids IsNot Nothing Then
                For Each parte As String In Ids.Split(","c)
                    Dim n As Integer
                    If Integer.TryParse(parte.Trim, n) Then listaIds.Add(n.ToString)
                Next
            End If
            Using com As New MySqlCommand
                With com
                    ' Grouping by ticket collapses the joined rows. The distinct recipient
                    ' usernames become the para column, and each comment is concatenated from its
                    ' timestamp, ' - ' and its text into the second texto column. th and tch carry
                    ' the ticket and comment timestamps.
                    .CommandText = "SELECT t.id_ticket, u.usuario as de, group_concat(distinct u2.usuario) as para,titulo, t.fechahora as th,tc.fechahora as tch, t.texto,CONVERT(group_concat(distinct concat(tc.fechahora,' - ',tc.texto),' \n '),CHAR) as texto FROM ticket t
 left JOIN ticket_coment tc ON tc.id_ticket=t.id_ticket
 left JOIN ticket_users tu ON tu.id_ticket=t.id_ticket
 left JOIN usuario u ON t.id_usuario=u.id_usuario
 left JOIN usuario u2 ON tu.id_usuario=u2.id_usuario
 where t.id_ticket in (" & String.Join(",", listaIds) & ")
 group by t.id_ticket
 order by t.fechahora,tc.fechahora"
                    .Connection = getConn
                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt

            End Using
        End Get
    End Property

    ''' <summary>
    ''' Returns tickets the user created or receives whose title or text contains Descripcion. The
    ''' inner join to ticket_users drops tickets with no recipient rows. distinct removes the copies
    ''' that join makes when a ticket has several recipients.
    ''' </summary>
    Public ReadOnly Property FillByTickets(ByVal IdUsuario As Integer, ByVal Descripcion As String) As DataTable
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    .CommandText = "SELECT distinct t.id_ticket, titulo, fechahora, texto, estado, t.id_usuario,usuario,readonly FROM ticket t
 JOIN ticket_users tu ON tu.id_ticket=t.id_ticket
 JOIN usuario u on u.id_usuario=t.id_usuario
 where (tu.id_usuario=?id_usuario or t.id_usuario=?id_usuario) and (titulo like ?descripcion or texto like ?descripcion)
 order by t.id_usuario"
                    .Parameters.AddWithValue("?id_usuario", IdUsuario)
                    ' Wrapped in % for a contains match; an empty Descripcion gives "%%", which
                    ' matches every non-null title or text.
                    .Parameters.AddWithValue("?descripcion", "%" & Descripcion & "%")
                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
    ''' <summary>
    ''' Same selection as the overload above, but filtered by state character instead of text, for
    ''' example 'C' for tickets closed by closeTicket.
    ''' </summary>
    Public ReadOnly Property FillByTickets(ByVal IdUsuario As Integer, ByVal Estado As Char) As DataTable
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    .CommandText = "SELECT distinct t.id_ticket, titulo, fechahora, texto, estado, t.id_usuario,usuario,readonly FROM ticket t
 JOIN ticket_users tu ON tu.id_ticket=t.id_ticket
 JOIN usuario u on u.id_usuario=t.id_usuario
 where estado=?estado and (tu.id_usuario=?id_usuario or t.id_usuario=?id_usuario)
 order by t.id_usuario"
                    .Parameters.AddWithValue("?id_usuario", IdUsuario)
                    .Parameters.AddWithValue("?estado", Estado)
                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
    ''' <summary>
    ''' Comments of one ticket with each author's username, oldest first.
    ''' </summary>
    Public ReadOnly Property FillByComentTickets(ByVal IdTicket As Integer) As DataTable
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    .CommandText = "SELECT id_coment, usuario, fechahora, texto,t.id_usuario, id_ticket FROM ticket_coment t
 JOIN usuario u ON t.id_usuario=u.id_usuario
 where id_ticket=?IdTicket
 order by fechahora"
                    .Parameters.AddWithValue("?IdTicket", IdTicket)
                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
    Public ReadOnly Property FillBySucursales As DataTable
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    ' Lists unblocked branches and appends a synthetic row with id_suc 0 named
                    ' 'TODAS'; passing that 0 to FillByUsuarios turns off its branch filter. UNION
                    ' also drops duplicate rows.
                    .CommandText = "SELECT id_suc, sucursal, direccion, telefono, id_localidad, idreplicacion, ip_servidor, sshport, mysqlport, bloqueado
 from sucursales
 where bloqueado=0
UNION
SELECT 0,'TODAS','','',0,0,0,0,0,0"
                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
    Public ReadOnly Property FillByUsuariosANDT(ByVal idTicket As Integer) As DataTable
        Get
            Using Com As New MySqlCommand
                With Com
                    .Connection = getConn
                    ' Returns every unblocked user, ordered by branch and then username. The
                    ' ticket condition sits in the LEFT JOIN rather than in WHERE, so users who
                    ' are not recipients still appear with a null id_ticket. A non-null id_ticket
                    ' marks a current recipient.
                    .CommandText = "SELECT u.id_usuario, nya,usuario, cpassword, u.id_entidad,e.mail,id_ticket,id_suc FROM usuario u
 JOIN entidad e ON e.id_entidad=u.id_entidad
 LEFT JOIN ticket_users tu ON tu.id_usuario=u.id_usuario AND id_ticket=?IdTicket
 WHERE  bloqueado=0
 ORDER BY id_suc,usuario"
                    .Parameters.AddWithValue("?IdTicket", idTicket)

                End With
                Dim mda As New MySqlDataAdapter(Com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
    Public ReadOnly Property FillByUsuarios(ByVal IdSuc As Integer) As DataTable
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    .CommandText = "SELECT id_usuario, nya,usuario, cpassword, u.id_entidad,e.mail FROM usuario u
 JOIN entidad e ON e.id_entidad=u.id_entidad
 where bloqueado=0"
                    ' Ids of 0 or less, such as the one on the 'TODAS' row, leave the branch
                    ' filter off and return unblocked users of all branches.
                    If IdSuc > 0 Then
                        .CommandText &= " AND id_suc=?id_suc"
                        .Parameters.AddWithValue("?id_suc", IdSuc)
                    End If

                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
    Public ReadOnly Property FillByComentario(ByVal IdComentario As Integer) As String
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    .CommandText = "SELECT  texto FROM ticket_coment t
 where id_coment=?id_coment"
                    .Parameters.AddWithValue("?id_coment", IdComentario)
                    ' ExecuteScalar yields the first column of the first row, or Nothing when the
                    ' id matches no comment.
                    Return .ExecuteScalar
                End With

            End Using
        End Get
    End Property
    Public ReadOnly Property FillByDestinatarios(ByVal id_ticket As Integer) As DataTable
        Get
            Using com As New MySqlCommand
                With com
                    .Connection = getConn
                    ' Returns the ticket's recipients with their mail from entidad; the ticket's
                    ' creator appears only if listed in ticket_users.
                    .CommandText = "SELECT id_usuario, nya, usuario, cpassword, u.id_entidad,e.mail FROM usuario u
 JOIN entidad e ON e.id_entidad=u.id_entidad
 where id_usuario in (SELECT id_usuario FROM ticket_users WHERE id_ticket=?id_ticket)"
                    .Parameters.AddWithValue("?id_ticket", id_ticket)
                End With
                Dim mda As New MySqlDataAdapter(com)
                Dim dt As New DataTable
                mda.Fill(dt)
                Return dt
            End Using
        End Get
    End Property
End Class
