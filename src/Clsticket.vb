''' <summary>
''' Holds one row of the ticket table in properties and moves it to and from a MySQL database. Leer
''' only returns the matching rows as a DataTable and leaves the object's properties alone. Insert
''' and Update write the current property values, opening the connection if it is closed. They
''' either run in a transaction of their own, which they commit or roll back themselves, or join the
''' caller's transaction, which the caller must then finish. Insert lets the server stamp fechahora
''' with NOW() and returns the new id; Update rewrites every column, fechahora included, for the row
''' with id_ticket.
''' </summary>
Public Class Clsticket
    Private _id_ticket As Integer
    Public Property id_ticket() As Int32
        Get
            Return _id_ticket
        End Get
        Set(value As Int32)
            _id_ticket = value
        End Set
    End Property

    Private _titulo As String
    Public Property titulo() As String
        Get
            ' Reading returns the value without surrounding spaces, so the stored value must not
            ' be Nothing when read; the constructor sets it to an empty string.
            Return _titulo.Trim
        End Get
        Set(value As String)
            _titulo = value
        End Set
    End Property

    Private _fechahora As Date
    Public Property fechahora() As Date
        Get
            Return _fechahora
        End Get
        Set(value As Date)
            _fechahora = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object and bound to a Text parameter, so whatever value is assigned is handed to
    ''' the driver as is.
    ''' </summary>
    Private _texto As Object
    Public Property texto() As Object
        Get
            Return _texto
        End Get
        Set(value As Object)
            _texto = value
        End Set
    End Property

    Private _estado As String
    Public Property estado() As String
        Get
            Return _estado.Trim
        End Get
        Set(value As String)
            _estado = value
        End Set
    End Property

    Private _id_usuario As Integer
    Public Property id_usuario() As Int32
        Get
            Return _id_usuario
        End Get
        Set(value As Int32)
            _id_usuario = value
        End Set
    End Property

    Private _sololectura As Boolean
    Public Property sololectura() As Boolean
        Get
            Return _sololectura
        End Get
        Set(value As Boolean)
            _sololectura = value
        End Set
    End Property

    Dim m_EstadoFila As Char
    Public Property EstadoFila() As Char
        Get
            Return m_EstadoFila
        End Get
        Set(value As Char)
            m_EstadoFila = value
        End Set
    End Property

    Public Sub New()
        ' Inicializar Variables
        Me.id_ticket = 0
        Me.titulo = ""
        ' Marks a ticket whose time has not been set; Insert ignores it in favour of NOW(), but
        ' Update writes it back unchanged.
        Me.fechahora = CDate("1900-01-01 00:00:00")
        Me.texto = ""
        ' Bound with size 1 on write, so state codes are a single character.
        Me.estado = "N"
        Me.id_usuario = 0
        Me.sololectura = False
    End Sub

    ''' <summary>
    ''' Neither opens nor closes the connection itself; DataAdapter.Fill opens a closed connection
    ''' for the call and closes it afterwards. The readonly column is the one Insert and Update fill
    ''' from sololectura.
    ''' </summary>
    Public Function Leer(ByVal _id_ticket As Integer, ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection) As DataTable

        Using Comm As New MySql.Data.MySqlClient.MySqlCommand
            With Comm
                .CommandText = "SELECT id_ticket,titulo,fechahora,texto,estado,id_usuario,readonly FROM ticket WHERE id_ticket = ?id_ticket"
                .Parameters.AddWithValue("?id_ticket", _id_ticket)
                .Connection = _Conexion
                Dim Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Comm)
                Dim Dt As New DataTable
                Da.Fill(Dt)
                Return Dt
            End With
        End Using

    End Function
    Public Function Insert(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Integer
        Dim Comm As New MySql.Data.MySqlClient.MySqlCommand
        Dim Prm As MySql.Data.MySqlClient.MySqlParameter

        ' After this the connection stays open; neither Insert nor Update closes it.
        If _Conexion.State <> ConnectionState.Open Then
            _Conexion.Open()
        End If
        Dim miTrans As MySql.Data.MySqlClient.MySqlTransaction
        ' With no transaction passed, this method owns one and must finish it; with one passed,
        ' the caller keeps control of commit and rollback.
        If _tran Is Nothing Then
            miTrans = _Conexion.BeginTransaction
        Else
            miTrans = _tran
        End If

        Comm.Transaction = miTrans
        Comm.Connection = _Conexion
        Try
            With Comm
                .CommandText = "INSERT INTO ticket (titulo,fechahora,texto,estado,id_usuario,readonly) VALUES (?titulo,NOW(),?texto,?estado,?id_usuario,?readonly)"
                Prm = .Parameters.Add("?titulo", MySql.Data.MySqlClient.MySqlDbType.VarString, 100)
                Prm.Value = Me.titulo
                Prm = .Parameters.Add("?texto", MySql.Data.MySqlClient.MySqlDbType.Text)
                Prm.Value = Me.texto
                Prm = .Parameters.Add("?estado", MySql.Data.MySqlClient.MySqlDbType.VarString, 1)
                Prm.Value = Me.estado
                Prm = .Parameters.Add("?id_usuario", MySql.Data.MySqlClient.MySqlDbType.Int24, 5)
                Prm.Value = Me.id_usuario
                Prm = .Parameters.Add("?readonly", MySql.Data.MySqlClient.MySqlDbType.Bit, 1)
                Prm.Value = Me.sololectura
                .ExecuteNonQuery()
            End With

            ' Commits only a transaction this method began; under a caller's transaction the row
            ' is not permanent until the caller commits.
            If _tran Is Nothing Then miTrans.Commit()
        Catch ex As Exception
            If _tran Is Nothing Then miTrans.Rollback()
            ' Only the message survives, so callers see a plain Exception and cannot catch
            ' MySqlException by type.
            Throw New Exception(ex.Message())
        End Try

        ' LastInsertedId is the auto-increment value the server gave this INSERT, converted to
        ' Integer; a new row given id 42 makes the method return 42.
        Return CInt(Comm.LastInsertedId)

    End Function

    ''' <summary>
    ''' Returns True whenever no exception occurs, even if no row has id_ticket, because the
    ''' affected-row count is not checked.
    ''' </summary>
    Public Function Update(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Boolean
        Dim Comm As New MySql.Data.MySqlClient.MySqlCommand
        Dim Prm As MySql.Data.MySqlClient.MySqlParameter
        If _Conexion.State <> ConnectionState.Open Then
            _Conexion.Open()
        End If

        Dim miTrans As MySql.Data.MySqlClient.MySqlTransaction
        If _tran Is Nothing Then
            miTrans = _Conexion.BeginTransaction
        Else
            miTrans = _tran
        End If

        Comm.Transaction = miTrans
        Comm.Connection = _Conexion

        Try
            With Comm
                .CommandText = "UPDATE ticket SET " & _
                               " titulo = ?titulo," & _
                               " fechahora = ?fechahora," & _
                               " texto = ?texto," & _
                               " estado = ?estado," & _
                               " id_usuario = ?id_usuario," & _
                               " readonly = ?readonly " & _
                               " WHERE  id_ticket = ?id_ticket "

                ' Parameters are matched by name, so the order they are added need not follow the
                ' order in the SQL text.
                Prm = .Parameters.Add("?id_ticket", MySql.Data.MySqlClient.MySqlDbType.Int32, 10)
                Prm.Value = Me.id_ticket

                Prm = .Parameters.Add("?titulo", MySql.Data.MySqlClient.MySqlDbType.VarString, 100)
                Prm.Value = Me.titulo
                Prm = .Parameters.Add("?fechahora", MySql.Data.MySqlClient.MySqlDbType.DateTime)
                ' A ticket updated without first loading its real time gets 1900-01-01 00:00:00
                ' written to fechahora.
                Prm.Value = Me.fechahora
                Prm = .Parameters.Add("?texto", MySql.Data.MySqlClient.MySqlDbType.Text)
                Prm.Value = Me.texto
                Prm = .Parameters.Add("?estado", MySql.Data.MySqlClient.MySqlDbType.VarString, 1)
                Prm.Value = Me.estado
                Prm = .Parameters.Add("?id_usuario", MySql.Data.MySqlClient.MySqlDbType.Int24, 5)
                Prm.Value = Me.id_usuario
                Prm = .Parameters.Add("?readonly", MySql.Data.MySqlClient.MySqlDbType.Bit, 1)
                Prm.Value = Me.sololectura

                .ExecuteNonQuery()
            End With

            If _tran Is Nothing Then miTrans.Commit()

        Catch ex As Exception
            If _tran Is Nothing Then miTrans.Rollback()
            Throw New Exception(ex.Message())
        End Try

        Return True
    End Function

End Class
