Imports MySql.Data.MySqlClient

''' <summary>
''' One row of the usuario table. ticket_users.Usuario loads it to show the names of assigned users.
''' </summary>
Public Class usuario
    ''' <summary>
    ''' Backing fields for the properties below. Each property only reads or writes its field, so
    ''' setting a value never touches the database until Insert, Update, InsertUpdate or Delete
    ''' runs.
    ''' </summary>
    Private _id_usuario As Integer
    Private _usuario As String
    Private _cpassword As String
    Private _bloqueado As Boolean
    ''' <summary>
    ''' A Date cannot be Nothing, so until a row is loaded this holds the type's minimum value.
    ''' </summary>
    Private _actualizo_clave As Date
    Private _id_entidad As Integer
    Private _id_suc As Integer
    Private _codigo As String
#Region "Propiedades"
    Private _superusuario As Boolean
    Public Property superusuario() As Boolean
        Get
            Return _superusuario
        End Get
        Set(ByVal value As Boolean)
            _superusuario = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a single Char. No code in this class reads or sets it apart from its property.
    ''' </summary>
    Private _EstadoFila As Char
    Public Property EstadoFila() As Char
        Get
            Return _EstadoFila
        End Get
        Set(ByVal value As Char)
            _EstadoFila = value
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
    Public Property usuario As String
        Get
            Return _usuario
        End Get
        Set(ByVal value As String)
            _usuario = value
        End Set
    End Property
    Public Property cpassword As String
        Get
            Return _cpassword
        End Get
        Set(ByVal value As String)
            _cpassword = value
        End Set
    End Property

    Public Property bloqueado As Boolean
        Get
            Return _bloqueado
        End Get
        Set(ByVal value As Boolean)
            _bloqueado = value
        End Set
    End Property

    Public Property actualizo_clave() As Date
        Get
            Return _actualizo_clave
        End Get
        Set(ByVal value As Date)
            _actualizo_clave = value
        End Set
    End Property
    Public Property id_entidad As Integer
        Get
            Return _id_entidad
        End Get
        Set(ByVal value As Integer)
            _id_entidad = value
        End Set
    End Property
    Public Property id_suc As Integer
        Get
            Return _id_suc
        End Get
        Set(ByVal value As Integer)
            _id_suc = value
        End Set
    End Property
    Public Property codigo As String
        Get
            Return _codigo
        End Get
        Set(ByVal value As String)
            _codigo = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Loads all users with no filter. The list is empty when the table has no rows.
    ''' </summary>
    Public Shared Function FillList(ByRef _Conexion As MySqlConnection) As List(Of usuario)
        ' The connection is passed in and never opened or closed here. MySqlDataAdapter.Fill opens
        ' a closed connection for the call and closes it again, and leaves an open one open.
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of usuario)
            ' The alias u is written literally here and matches prefijo for "usuario".
            cmd.CommandText = "SELECT " & CAMPOS & " FROM usuario u"
            cmd.Connection = _Conexion
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            CargarLista(dt, Lista)
            Return Lista
        End Using
    End Function

    ''' <summary>
    ''' Loads the user whose id_usuario equals Id. If no row matches, this object keeps its current
    ''' values, so a blank user stays blank.
    ''' </summary>
    Public Sub FillByusuario(ByVal Id As Integer, ByRef _Conexion As MySqlConnection)
        Using cmd As New MySqlCommand
            ' The WHERE column is not prefixed with the alias u. That works because only one table
            ' is in the query.
            cmd.CommandText = "SELECT " & CAMPOS & " FROM usuario u WHERE id_usuario=?id"
            cmd.Connection = _Conexion
            ' The name id binds to the ?id placeholder in the query text, so Id is sent as a
            ' parameter rather than joined into the SQL.
            cmd.Parameters.AddWithValue("id", Id)
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            ' Only the first returned row is loaded, and any further matches are ignored.
            ' CargarFila is Shared, so it is given Me as the target.
            If dt.Rows.Count > 0 Then CargarFila(dt.Rows(0), Me)
        End Using
    End Sub

#Region "Esto no se toca"

    Private Shared ReadOnly Property tabla As String
        Get
            Return "usuario"
        End Get
    End Property
    Private Shared ReadOnly Property prefijo As String
        Get
            ' Takes the first character of tabla, so "usuario" gives "u". This is the alias that
            ' the literal FROM clauses in this class use.
            Return tabla.Substring(0, 1)
        End Get
    End Property
    Private Shared ReadOnly Property lstColumnas As List(Of dbCOLUMNS)
        Get
            ' Column metadata is looked up in dbTABLAS by table name on every read. Nothing is
            ' cached in this class.
            Return dbTABLAS.lstColumnas(tabla)
        End Get
    End Property

    Protected Shared ReadOnly Property misColumnas(Optional ByVal esPrimary As Boolean? = Nothing, Optional ByVal esAutoIncrement As Boolean? = Nothing) As List(Of String)
        Get
            ' Both filters default to Nothing and are passed to dbTABLAS unchanged with a fixed
            ' True.
            Return dbTABLAS.misColumnas(tabla, esPrimary, esAutoIncrement, True)
        End Get
    End Property

    Public Shared ReadOnly Property CAMPOS As String
        Get
            ' Rebuilt from dbTABLAS on each access. FillList and FillByusuario place it between
            ' SELECT and FROM.
            Return dbTABLAS.CAMPOS(tabla)
        End Get
    End Property

    ''' <summary>
    ''' dbTABLAS.Nuevo runs for every instance, including each row object that CargarLista builds
    ''' before CargarFila fills it.
    ''' </summary>
    Public Sub New()
        dbTABLAS.Nuevo(Me, tabla)
    End Sub
    Public Function Clone() As usuario
        ' Creating Copia through New runs dbTABLAS.Nuevo on it before dbTABLAS.Clone receives the
        ' source and the target.
        Dim Copia As New usuario
        dbTABLAS.Clone(Me, tabla, Copia)
        Return Copia
    End Function

    Private Shared Sub CargarLista(ByRef Dt As DataTable, ByRef Lista As List(Of usuario))
        If Dt.Rows.Count > 0 Then
            ' Each row gets its own new instance, so entries in Lista never share state. Each
            ' object is added only after CargarFila has filled it.
            For Each Fila As DataRow In Dt.Rows
                Dim O As New usuario
                CargarFila(Fila, O)
                Lista.Add(O)
            Next
        End If
    End Sub

    Private Shared Sub CargarFila(ByRef Fila As DataRow, ByRef O As usuario)
        ' All mapping from row to properties happens in dbTABLAS, keyed by tabla.
        dbTABLAS.CargarFila(O, tabla, Fila)
    End Sub

    Public Function Insert(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        ' The new id is kept in id_usuario, so the user can be assigned to tickets right after
        ' saving.
        id_usuario = dbTABLAS.Insert(Me, tabla, _Conexion, _tran)
        Return id_usuario
    End Function

    Public Function Update(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        ' Returns dbTABLAS's Boolean as it is. Unlike Insert and InsertUpdate, it never changes
        ' id_usuario.
        Return dbTABLAS.Update(Me, tabla, _Conexion, _tran)
    End Function

    Public Function InsertUpdate(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        ' The result is held in O first, so id_usuario is only assigned when the result is
        ' positive.
        Dim O = dbTABLAS.InsertUpdate(Me, tabla, _Conexion, _tran)
        ' A result of zero or less leaves id_usuario unchanged.
        If O > 0 Then id_usuario = O
        Return id_usuario
    End Function

    Public Function Delete(ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        ' The transaction defaults to Nothing and is passed through unchanged, as in Insert,
        ' Update and InsertUpdate.
        Return dbTABLAS.Delete(Me, tabla, _Conexion, _tran)
    End Function

#End Region

End Class
