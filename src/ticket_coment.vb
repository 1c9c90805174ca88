Imports MySql.Data.MySqlClient
Imports MySql.Data
#Region "Clase Modelo de la tabla: ticket_coment"

''' <summary>
''' Represents a record of the table 'ticket_coment'
''' </summary>
Public Class ticket_coment


  Private _id_coment As Integer
  Public Property id_coment() As Integer
    Get
      Return _id_coment
    End Get
    Set(ByVal value As Integer)
      _id_coment = value
    End Set
  End Property

  Private _fechahora As Date
  Public Property fechahora() As Date
    Get
      Return _fechahora
    End Get
    Set(ByVal value As Date)
      _fechahora = value
    End Set
  End Property

  Private _texto As String
  Public Property texto() As String
    Get
      Return _texto
    End Get
    Set(ByVal value As String)
      _texto = value
    End Set
  End Property

  Private _id_usuario As Integer
  Public Property id_usuario() As Integer
    Get
      Return _id_usuario
    End Get
    Set(ByVal value As Integer)
      _id_usuario = value
    End Set
  End Property

  Private _id_ticket As Integer
  Public Property id_ticket() As Integer
    Get
      Return _id_ticket
    End Get
    Set(ByVal value As Integer)
      _id_ticket = value
    End Set
  End Property


  Private _Usuario As usuario
  Public Property Usuario() As usuario
    Get
      ' Loaded once, on first read, through ClsLogicaTicket.getConn and then cached, so a later
      ' change to id_usuario does not reload it. With id_usuario 0 or less an empty usuario is
      ' returned and no query runs.
      If _Usuario Is Nothing Then
        _Usuario = New usuario()
        If id_usuario > 0 Then _Usuario.FillByusuario(id_usuario, ClsLogicaTicket.getConn)
      End If
      Return _Usuario
    End Get
    Set(ByVal value As usuario)
      _Usuario = value
    End Set
  End Property

  Private _Ticket As ticket
  Public Property Ticket() As ticket
    Get
      ' Same lazy, cached load as Usuario: a later change to id_ticket does not reload it, and an
      ' id of 0 or less gives an empty ticket.
      If _Ticket Is Nothing Then
        _Ticket = New ticket()
        If id_ticket > 0 Then _Ticket.FillByTicketId(id_ticket, ClsLogicaTicket.getConn)
      End If
      Return _Ticket
    End Get
    Set(ByVal value As ticket)
      _Ticket = value
    End Set
  End Property

#Region "Parámetros Generales de la Tabla y Mapeo SQL"
  ' ==========================================================================================================
  ' INFORMACION DE LA TABLA 
  '   -- Nombre de la tabla
  Private Shared ReadOnly Property tabla() As String
    Get
      Return "ticket_coment"
    End Get
  End Property
  '   -- Prefijo para el nombre de los campos
  Private Shared ReadOnly Property prefijo() As String
    Get
      ' First letter of the table name, used as the table alias in the SELECTs: "ticket_coment"
      ' gives "t".
      Return tabla.Substring(0, 1)
    End Get
  End Property
  '   -- Lista de columnas con su propiedades
  Private Shared ReadOnly Property lstColumnas As List(Of dbCOLUMNS)
    Get
      Return dbTABLAS.lstColumnas(tabla)
    End Get
  End Property
  '   -- Lista de columnas (solo sus Nombres)
  Protected Shared Property misColumnas(Optional ByVal esPrimary As Boolean? = Nothing, Optional ByVal esAutoIncrement As Boolean? = Nothing) As List(Of String)
    Get
      Return dbTABLAS.misColumnas(tabla, esPrimary, esAutoIncrement)
    End Get
    Set(ByVal value As List(Of String))
    End Set
  End Property

  '   -- Lista de columnas para el SELECT
  Public Shared ReadOnly Property CAMPOS() As String
    Get
      Return dbTABLAS.CAMPOS(tabla)
    End Get
  End Property
#End Region


#Region "Constructor de la clase base"
  ''' <summary>
  ''' Initializes a new instance of the 'ticket_coment' class.
  ''' </summary>
  Public Sub New()
    dbTABLAS.Nuevo(Me, tabla)
  End Sub

#End Region 'Constructor de la clase base

#Region "Método Clone"
  ''' <summary>
  ''' Creates a copy of the current ticket_coment
  ''' </summary>
  Public Function Clone() As ticket_coment
    Dim C As New ticket_coment()
    dbTABLAS.Clone(Me, tabla, C)
    Return C
  End Function

#End Region 'Método Clone

#Region "Métodos para Listar"
  ''' <summary>
  ''' Fill a List(of ticket_coment) with all records in table
  ''' </summary>
  Public Shared Function FillList(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection) As List(Of ticket_coment)

    Using Comm As New MySql.Data.MySqlClient.MySqlCommand
      Dim Lista As New List(Of ticket_coment)
      With Comm
        ' No filter, so every comment in the table is loaded.
        .CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & vbNewLine
        .Connection = _Conexion
        Dim Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Comm)
        Dim Dt As New DataTable
        Da.Fill(Dt)
        CargarLista(Dt, Lista)
      End With
      Return Lista
    End Using
  End Function

  ''' <summary>
  ''' Fill a List(of ticket_coment) with all records in table for a TicketId
  ''' </summary>
  Public Shared Function FillListByTicketId(ByVal ticket_id As Integer, ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection) As List(Of ticket_coment)

    Using Comm As New MySql.Data.MySqlClient.MySqlCommand
      Dim Lista As New List(Of ticket_coment)
      With Comm
        ' The trailing vbNewLine keeps the WHERE clause apart from the alias.
        .CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & vbNewLine
        .CommandText += "WHERE id_ticket = ?ticket_id"
        .Parameters.AddWithValue("?ticket_id", ticket_id)
        .Connection = _Conexion
        Dim Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Comm)
        Dim Dt As New DataTable
        Da.Fill(Dt)
        CargarLista(Dt, Lista)
      End With
      Return Lista
    End Using
  End Function
  ''' <summary>
  ''' Carga La Lista desde un DataTable
  ''' </summary>
  Private Shared Sub CargarLista(ByRef Dt As DataTable, ByRef Lista As List(Of ticket_coment))
    ' No rows adds nothing; the caller's list is returned empty, not Nothing.
    If Dt.Rows.Count > 0 Then
      For Each Fila As DataRow In Dt.Rows
        Dim O As New ticket_coment()
        CargarFila(Fila, O)
        Lista.Add(O)
      Next
    End If
  End Sub
  ''' <summary>
  ''' Carga de Datos desde un DataRow
  ''' </summary>
  Private Shared Sub CargarFila(ByRef Fila As DataRow, ByRef O As ticket_coment)
    dbTABLAS.CargarFila(O, tabla, Fila)
  End Sub

#End Region 'Listar

#Region "Método Fill"
  ''' <summary>
  ''' Fill the current ticket_coment with a record from table in database
  ''' </summary>
  Public Sub FillByTicketComentId(ByVal id_coment As Integer, ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection)
    Using Comm As New MySql.Data.MySqlClient.MySqlCommand
      With Comm
        ' Only ?id_coment is bound below, so the primary key must be the single column id_coment,
        ' giving "WHERE id_coment=?id_coment".
        .CommandText = "SELECT " & CAMPOS & " FROM " & tabla & " " & prefijo & " WHERE " & String.Join(",", misColumnas(esPrimary:=True).ToArray().Select(Function(x) x & "=?" & x))
        .Connection = _Conexion

        .Parameters.AddWithValue("?id_coment", id_coment)
        Dim Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Comm)
        Dim Dt As New DataTable
        Da.Fill(Dt)
        ' With no matching row the current values stay unchanged.
        If Dt.Rows.Count > 0 Then CargarFila(Dt.Rows(0), Me)
      End With
    End Using
  End Sub

#End Region 'Método Fill

#Region "Métodos Insert,Update,InsertUpdate,Delete"
  ''' <summary>
  ''' Inserts a record into table 'ticket_coment'
  ''' Provide a Connection and if working within a Transaction a Trans
  ''' Can handle both situations
  ''' </summary>
  Public Function Insert(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Integer
    ' The generated key is written back to id_coment before it is returned.
    id_coment = dbTABLAS.Insert(Me, tabla, _Conexion, _tran)
    Return id_coment
  End Function
  ''' <summary>
  ''' Updates the current ticket_coment 
  ''' Provide a Connection and if working within a Transaction a Trans
  ''' Can handle both situations
  ''' </summary>
  Public Function Update(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Boolean
    Return dbTABLAS.Update(Me, tabla, _Conexion, _tran)
  End Function
  ''' <summary>
  ''' Inserts or Updates the current ticket_coment 
  ''' Provide a Connection and if working within a Transaction a Trans
  ''' Can handle both situations
  ''' </summary>
  Public Function InsertUpdate(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Integer
    Dim MiId = dbTABLAS.InsertUpdate(Me, tabla, _Conexion, _tran)
    ' Only a positive result replaces id_coment; otherwise the current value is returned
    ' unchanged.
    If MiId > 0 Then id_coment = MiId
    Return id_coment
  End Function


  ''' <summary>
  ''' Deletes a record from table 'ticket_coment'
  ''' Provide a Connection and if working within a Transaction a Trans
  ''' Can handle both situations
  ''' </summary>
  Public Function Delete(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Boolean
    Return dbTABLAS.Delete(Me, tabla, _Conexion, _tran)
  End Function


#End Region 'Métodos Insert,Update,Delete


End Class
#End Region 'Clase Modelo de la tabla    
