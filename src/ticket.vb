' Maps rows of the ticket table to objects and back, handing column lists, row loading and the
' insert, update and delete statements to dbTABLAS under the table name "ticket". Each static Fill
' method builds a SELECT, fills a DataTable through a MySqlDataAdapter and turns each row into a
' new ticket via CargarLista and CargarFila. The related users and comments load on first read
' through ClsLogicaTicket.getConn and are cached in private fields. The two name-joining
' properties read through that cached user list.
Imports MySql.Data.MySqlClient

Public Class ticket
    Private _id_ticket As Integer
    Private _titulo As String
    Private _fechahora As Date
    Private _texto As String
    Private _estado As Char
    Private _id_usuario As Integer
    Private _readonly As Boolean
    ''' <summary>
    ''' Reading this loads lstTicketUser and each entry's Usuario on first use, then keeps the
    ''' distinct user names in ascending order. For entries named b, a, b the comma variant yields
    ''' "a, b", and this one puts the same names on separate lines.
    ''' </summary>
    Public ReadOnly Property vUsuariosNombresSeparadoPorVbCrLf As String
        Get
            Return String.Join(vbCrLf, lstTicketUser.Select(Function(tc) tc.Usuario.usuario).Distinct().OrderBy(Function(usuario) usuario))
        End Get
    End Property
    Public ReadOnly Property vUsuariosNombresSeparadoPorComa As String
        Get
            Return String.Join(", ", lstTicketUser.Select(Function(tc) tc.Usuario.usuario).Distinct().OrderBy(Function(usuario) usuario))
        End Get
    End Property
    ''' <summary>
    ''' The ids are joined with commas into the IN list, so [3, 7] gives WHERE t.id_ticket IN (3,7).
    ''' There is no ORDER BY, so the result order need not follow the list, and ids with no row are
    ''' simply absent.
    ''' </summary>
    Public Shared Function FillListIds(lstTicketIds As List(Of Int32), ByRef _Conexion As MySqlConnection) As List(Of ticket)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of ticket)
            Dim ids As String = String.Join(",", lstTicketIds)
            cmd.CommandText = "
SELECT " & CAMPOS & "
FROM ticket t 
WHERE t.id_ticket IN (" & ids & ")
"
            cmd.Connection = _Conexion
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            CargarLista(dt, Lista)
            Return Lista
        End Using
    End Function

    Public Property id_ticket As Integer
        Get
            Return _id_ticket
        End Get
        Set(ByVal value As Integer)
            _id_ticket = value
        End Set
    End Property

    Public Property titulo As String
        Get
            Return _titulo
        End Get
        Set(ByVal value As String)
            _titulo = value
        End Set
    End Property

    Public Property fechahora As Date
        Get
            Return _fechahora
        End Get
        Set(ByVal value As Date)
            _fechahora = value
        End Set
    End Property

    Public Property texto As String
        Get
            Return _texto
        End Get
        Set(ByVal value As String)
            _texto = value
        End Set
    End Property

    Public Property estado As Char
        Get
            Return _estado
        End Get
        Set(ByVal value As Char)
            _estado = value
        End Set
    End Property

    Public Property id_usuario As Integer
        Get
            Return _id_usuario
        End Get
        Set(ByVal value As Integer)
            _id_usuario = value
        End Set
    End Property

    Public Property soloLectura As Boolean
        Get
            Return _readonly
        End Get
        Set(ByVal value As Boolean)
            _readonly = value
        End Set
    End Property

    Private _lstTicketUser As List(Of ticket_users)
    Public Property lstTicketUser As List(Of ticket_users)
        Get
            ' A null cache means not yet loaded. An unsaved ticket (id_ticket 0 or less) keeps an
            ' empty list, and because that list is cached, giving the ticket an id later does not
            ' load anything unless the property is first set to Nothing.
            If _lstTicketUser Is Nothing Then
                _lstTicketUser = New List(Of ticket_users)
                If id_ticket > 0 Then _lstTicketUser = ticket_users.FillListTicketId(id_ticket, ClsLogicaTicket.getConn)
            End If
            Return _lstTicketUser
        End Get
        Set(value As List(Of ticket_users))
            _lstTicketUser = value
        End Set
    End Property

    Private _lstTicketComent As List(Of ticket_coment)
    Public Property lstTicketComent As List(Of ticket_coment)
        Get
            ' Same lazy pattern as lstTicketUser, filled by ticket_coment.FillListByTicketId.
            If _lstTicketComent Is Nothing Then
                _lstTicketComent = New List(Of ticket_coment)
                If id_ticket > 0 Then _lstTicketComent = ticket_coment.FillListByTicketId(id_ticket, ClsLogicaTicket.getConn)
            End If
            Return _lstTicketComent
        End Get
        Set(value As List(Of ticket_coment))
            _lstTicketComent = value
        End Set
    End Property

#Region "Esto no se toca"

    Private Shared ReadOnly Property tabla As String
        Get
            Return "ticket"
        End Get
    End Property
    ''' <summary>
    ''' Table alias used in the generated FROM clauses: the first letter of the table name, "t" for
    ''' "ticket".
    ''' </summary>
    Private Shared ReadOnly Property prefijo As String
        Get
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
    ''' <summary>
    ''' dbTABLAS.Nuevo runs for every new instance, including each object CargarLista creates before
    ''' CargarFila fills it from its row.
    ''' </summary>
    Public Sub New()
        dbTABLAS.Nuevo(Me, tabla)
    End Sub
    Public Function Clone() As ticket
        Dim Copia As New ticket
        dbTABLAS.Clone(Me, tabla, Copia)
        Return Copia
    End Function

    Public Shared Function FillList(ByRef _Conexion As MySqlConnection) As List(Of ticket)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of ticket)
            cmd.CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & vbCrLf
            cmd.Connection = _Conexion
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            CargarLista(dt, Lista)
            Return Lista
        End Using
    End Function

    Private Shared Sub CargarLista(ByRef Dt As DataTable, ByRef Lista As List(Of ticket))
        ' An empty result leaves Lista untouched; rows are appended, so entries already in Lista
        ' are kept.
        If Dt.Rows.Count > 0 Then
            For Each Fila As DataRow In Dt.Rows
                Dim O As New ticket
                CargarFila(Fila, O)
                Lista.Add(O)
            Next
        End If
    End Sub

    Private Shared Sub CargarFila(ByRef Fila As DataRow, ByRef O As ticket)
        dbTABLAS.CargarFila(O, tabla, Fila)
    End Sub

    Public Sub FillByTicketId(ByVal id As Integer, ByRef _Conexion As MySqlConnection)
        Using cmd As New MySqlCommand
            ' The WHERE clause names each column dbTABLAS marks as primary, compared with a
            ' parameter of the same name, but only ?id_ticket is bound here. Only the first row is
            ' used; with no match, this object keeps its current values.
            cmd.CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & " WHERE " & String.Join(",", misColumnas(True).Select(Function(x) x & "=?" & x).ToArray())
            cmd.Connection = _Conexion
            cmd.Parameters.AddWithValue("?id_ticket", id)
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then CargarFila(dt.Rows(0), Me)
        End Using
    End Sub
    Public Function Insert(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        ' The value from dbTABLAS.Insert is stored as id_ticket, so after inserting the object
        ' carries its new key.
        id_ticket = dbTABLAS.Insert(Me, tabla, _Conexion, _tran)
        Return id_ticket
    End Function
    Public Function Update(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        Return dbTABLAS.Update(Me, tabla, _Conexion, _tran)
    End Function
    Public Function InsertUpdate(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        ' A result of zero or less leaves id_ticket alone: with id_ticket 15 and a result of 0, 15
        ' is returned.
        Dim O = dbTABLAS.InsertUpdate(Me, tabla, _Conexion, _tran)
        If O > 0 Then id_ticket = O
        Return id_ticket
    End Function
    Public Function Delete(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        Return dbTABLAS.Delete(Me, tabla, _Conexion, _tran)
    End Function

#End Region

End Class
