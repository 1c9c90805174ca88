' Maps rows of the ticket_users table, which pair a ticket id with a user id, to objects, handing
' column lists, row loading and writes to dbTABLAS in the same way as the ticket class. The Fill
' methods differ only in their WHERE filter, and each passes its rows through CargarLista and
' CargarFila. The Ticket and Usuario properties fetch the related records on first read through
' ClsLogicaTicket.getConn and cache them. The ticket class's lstTicketUser gets its list from
' FillListTicketId.
Imports MySql.Data.MySqlClient

Public Class ticket_users
    Private _id_ticket As Integer
#Region "Propiedades"
    Public Property id_ticket As Integer
        Get
            Return _id_ticket
        End Get
        Set(ByVal value As Integer)
            _id_ticket = value
        End Set
    End Property
    Private _id_usuario As Integer
    Public Property id_usuario As Integer
        Get
            Return _id_usuario
        End Get
        Set(ByVal value As Integer)
            _id_usuario = value
        End Set
    End Property


#End Region

#Region "Relaciones"

    Private _Ticket As ticket
    Public Property Ticket As ticket
        Get
            ' An id of zero or less, or an id with no row, leaves a blank ticket in the cache, and
            ' later reads return it without querying again.
            If _Ticket Is Nothing Then
                _Ticket = New ticket
                If id_ticket > 0 Then _Ticket.FillByTicketId(id_ticket, ClsLogicaTicket.getConn)
            End If
            Return _Ticket
        End Get
        Set(value As ticket)
            _Ticket = value
        End Set
    End Property

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            ' FillByusuario is given id_usuario. The ticket class's name-joining properties read
            ' this once per entry, so each uncached entry costs one query.
            If _Usuario Is Nothing Then
                _Usuario = New usuario
                If id_usuario > 0 Then _Usuario.FillByusuario(id_usuario, ClsLogicaTicket.getConn)
            End If
            Return _Usuario
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

#End Region

#Region "Esto no se toca"

    Private Shared ReadOnly Property tabla As String
        Get
            Return "ticket_users"
        End Get
    End Property
    Private Shared ReadOnly Property prefijo As String
        Get
            ' The alias is "t", the same letter the ticket table gets.
            Return tabla.Substring(0, 1)
        End Get
    End Property
    Private Shared ReadOnly Property lstColumnas As List(Of dbCOLUMNS)
        Get
            Return dbTABLAS.lstColumnas(tabla)
        End Get
    End Property
    Protected Shared ReadOnly Property misColumnas(Optional ByVal esPrimary As Boolean? = Nothing, Optional ByVal esAutoIncrement As Boolean? = Nothing) As List(Of String)
        Get
            Return dbTABLAS.misColumnas(tabla, esPrimary, esAutoIncrement, True)
        End Get
    End Property
    Public Shared ReadOnly Property CAMPOS As String
        Get
            Return dbTABLAS.CAMPOS(tabla)
        End Get
    End Property
    Public Sub New()
        dbTABLAS.Nuevo(Me, tabla)
    End Sub
    Public Function Clone() As ticket_users
        Dim Copia As New ticket_users
        dbTABLAS.Clone(Me, tabla, Copia)
        Return Copia
    End Function

    Public Shared Function FillList(ByRef _Conexion As MySqlConnection) As List(Of ticket_users)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of ticket_users)
            cmd.CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & vbCrLf
            cmd.Connection = _Conexion
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            CargarLista(dt, Lista)
            Return Lista
        End Using
    End Function

    ''' <summary>
    ''' Both ids are bound as parameters. When no row matches the pair, the result is an empty list,
    ''' not Nothing.
    ''' </summary>
    Public Shared Function FillListTicketIdUserID(ticket_id As Integer, usuario_id As Integer, ByRef _Conexion As MySqlConnection) As List(Of ticket_users)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of ticket_users)
            cmd.CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & vbCrLf
            cmd.CommandText += "WHERE id_ticket = ?ticket_id AND id_usuario = ?usuario_id"
            cmd.Parameters.AddWithValue("?ticket_id", ticket_id)
            cmd.Parameters.AddWithValue("?usuario_id", usuario_id)
            cmd.Connection = _Conexion
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            CargarLista(dt, Lista)
            Return Lista
        End Using
    End Function

    Private Shared Sub CargarLista(ByRef Dt As DataTable, ByRef Lista As List(Of ticket_users))
        ' No rows means Lista comes back unchanged; otherwise each row becomes a fresh object
        ' appended after any existing entries.
        If Dt.Rows.Count > 0 Then
            For Each Fila As DataRow In Dt.Rows
                Dim O As New ticket_users
                CargarFila(Fila, O)
                Lista.Add(O)
            Next
        End If
    End Sub

    Private Shared Sub CargarFila(ByRef Fila As DataRow, ByRef O As ticket_users)
        dbTABLAS.CargarFila(O, tabla, Fila)
    End Sub

    Public Sub FillByticket_users(ByVal id As Integer, ByRef _Conexion As MySqlConnection)
        Using cmd As New MySqlCommand
            ' Primary-key conditions are joined with AND. If dbTABLAS reports id_ticket and
            ' id_usuario as primary, this yields WHERE id_ticket=?id_ticket AND
            ' id_usuario=?id_usuario, so id_usuario must be set before calling.
            cmd.CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & " WHERE " & String.Join(" AND ", misColumnas(True).Select(Function(x) x & "=?" & x).ToArray())
            cmd.Connection = _Conexion
            ' The key is the pair: id is the ticket, and the user is this object's id_usuario.
            cmd.Parameters.AddWithValue("?id_ticket", id)
            cmd.Parameters.AddWithValue("?id_usuario", id_usuario)
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            ' Only the first row is copied into this object; with none, its fields stay as they
            ' were.
            If dt.Rows.Count > 0 Then CargarFila(dt.Rows(0), Me)
        End Using
    End Sub
    ''' <summary>
    ''' The result of dbTABLAS.Insert is returned but not stored in any field, unlike ticket.Insert.
    ''' </summary>
    Public Function Insert(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        Return dbTABLAS.Insert(Me, tabla, _Conexion, _tran)
    End Function
    Public Function Update(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        Return dbTABLAS.Update(Me, tabla, _Conexion, _tran)
    End Function
    Public Function InsertUpdate(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        Return dbTABLAS.InsertUpdate(Me, tabla, _Conexion, _tran)
    End Function
    Public Function Delete(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        Return dbTABLAS.Delete(Me, tabla, _Conexion, _tran)
    End Function

#End Region

    ''' <summary>
    ''' Returns every link row for one ticket as a new list, in whatever order the server gives. A
    ''' ticket with no users gives an empty list.
    ''' </summary>
    Public Shared Function FillListTicketId(ticket_id As Integer, ByRef _Conexion As MySqlConnection) As List(Of ticket_users)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of ticket_users)
            cmd.CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & vbCrLf
            cmd.CommandText += "WHERE id_ticket = ?ticket_id "
            cmd.Parameters.AddWithValue("?ticket_id", ticket_id)
            cmd.Connection = _Conexion
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            CargarLista(dt, Lista)
            Return Lista
        End Using
    End Function

End Class
