''' <summary>
''' Holds one row of the opciones table (name, value, description, branch, access level and
''' applicability) and moves it to and from MySQL. Reads select the CAMPOS column list from the
''' table aliased o, and CargarFila turns each DataTable row into an object, replacing nulls with
''' defaults. Writes and cloning pass the object and the table name to dbTABLAS. GetValor works on
''' the cached list in ClsCacheTaltavel instead; the first time a description is asked for, it
''' inserts a row holding the default value.
''' </summary>
Public Class opciones

    Private _id_opciones As Integer
    Private _nombre As String
    Private _valor As String
    Private _descripcion As String
    Private _id_suc As Integer
    Private _parametro As String
    Private _acceso As ClsEnumeradosTaltavel.Acceso
    Private _aplicable As String
    ''' <summary>
    ''' Neither New nor CargarFila sets this, so it keeps its default character until a caller
    ''' assigns it.
    ''' </summary>
    Private _EstadoFila As Char

    Public Property id_opciones() As Integer
        Get
            Return _id_opciones
        End Get
        Set(ByVal value As Integer)
            _id_opciones = value
        End Set
    End Property

    Public Property nombre() As String
        Get
            Return _nombre
        End Get
        Set(ByVal value As String)
            _nombre = value
        End Set
    End Property

    Public Property valor() As String
        Get
            Return _valor
        End Get
        Set(ByVal value As String)
            _valor = value
        End Set
    End Property

    Public Property descripcion() As String
        Get
            Return _descripcion
        End Get
        Set(ByVal value As String)
            _descripcion = value
        End Set
    End Property

    Public Property id_suc() As Integer
        Get
            Return _id_suc
        End Get
        Set(ByVal value As Integer)
            _id_suc = value
        End Set
    End Property

    Public Property acceso() As ClsEnumeradosTaltavel.Acceso
        Get
            Return _acceso
        End Get
        Set(ByVal value As ClsEnumeradosTaltavel.Acceso)
            _acceso = value
        End Set
    End Property

    Public Property aplicable() As String
        Get
            Return _aplicable
        End Get
        Set(ByVal value As String)
            _aplicable = value
        End Set
    End Property

    Public Property EstadoFila() As Char
        Get
            Return _EstadoFila
        End Get
        Set(ByVal value As Char)
            _EstadoFila = value
        End Set
    End Property

    Private Shared ReadOnly Property tabla() As String
        Get
            Return "opciones"
        End Get
    End Property

    Private Shared ReadOnly Property prefijo() As String
        Get
            ' Returns "o", the first letter of the table name, which is also the alias used in the
            ' SELECT statements below.
            Return tabla.Substring(0, 1)
        End Get
    End Property

    Private Shared ReadOnly Property lstColumnas() As List(Of Tickets.dbCOLUMNS)
        Get
            Return dbTABLAS.lstColumnas(tabla)
        End Get
    End Property

    Protected Shared ReadOnly Property misColumnas(Optional esPrimary As Boolean? = Nothing, Optional esAutoIncrement As Boolean? = Nothing) As List(Of String)
        Get
            Return dbTABLAS.misColumnas(tabla, esPrimary, esAutoIncrement)
        End Get
    End Property

    Public Shared ReadOnly Property CAMPOS() As String
        Get
            ' acceso+0 forces a numeric value into the result, which CargarFila then assigns to
            ' the Acceso enum.
            Return "o.id_opciones,o.nombre,o.valor,o.descripcion,o.id_suc,o.acceso+0 as acceso,o.aplicable"
        End Get
    End Property


    Public Sub New()

        ' Inicializa todos los campos 
        id_opciones = 0
        nombre = ""
        valor = ""
        descripcion = ""
        id_suc = 0
        ' The backing field is set directly; MUYBAJO is the access level an option has before any
        ' load.
        _acceso = ClsEnumeradosTaltavel.Acceso.MUYBAJO
        aplicable = ""
    End Sub


    Public Function Clone() As opciones
        Dim c As New opciones
        dbTABLAS.Clone(Me, tabla, c)
        Return c

    End Function

    ''' <summary>
    ''' Appends one object per row, in row order; Lista is not cleared first, so any existing
    ''' entries stay ahead of the new ones.
    ''' </summary>
    Private Shared Sub CargarLista(ByRef Dt As DataTable, ByRef Lista As List(Of opciones))
        If Dt.Rows.Count > 0 Then

            ' cargar lista de objetos "Clase" recorriendo el datatable tipo "dt"
            For Each Fila As DataRow In Dt.Rows

                ' creamos el objeto 
                Dim NewO As New opciones

                ' lo rellenamos a partir de la fila actual ...
                CargarFila(Fila, NewO)

                'y lo metemos al final de la lista...
                Lista.Add(NewO)

            Next
        End If
    End Sub

    Private Shared Sub CargarFila(ByRef Fila As DataRow, ByRef O As opciones)
        ' con los valores de la base de datos (algunos pueden ser nulos) 
        ' los tenemos que pasar o inicializar al objeto de nuestra colección 
        If Not Fila.Item("id_opciones") Is DBNull.Value Then O.id_opciones = Fila.Item("id_opciones") Else O.id_opciones = 0

        If Not Fila.Item("nombre") Is DBNull.Value Then O.nombre = Fila.Item("nombre") Else O.nombre = ""

        If Not Fila.Item("valor") Is DBNull.Value Then O.valor = Fila.Item("valor") Else O.valor = ""

        If Not Fila.Item("descripcion") Is DBNull.Value Then O.descripcion = Fila.Item("descripcion") Else O.descripcion = ""

        If Not Fila.Item("id_suc") Is DBNull.Value Then O.id_suc = Fila.Item("id_suc") Else O.id_suc = 0

        ' Unlike the other columns, a null acceso is not reset: the object keeps its current
        ' level, which on a fresh object is MUYBAJO.
        If Not Fila.Item("acceso") Is DBNull.Value Then O.acceso = Fila.Item("acceso")

        If Not Fila.Item("aplicable") Is DBNull.Value Then O.aplicable = Fila.Item("aplicable") Else O.aplicable = ""

    End Sub


    Public Function Insert(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Integer
        ' Insertamos los datos del objeto a la base de datos, 
        id_opciones = dbTABLAS.Insert(Me, tabla, _Conexion, _tran)
        Return id_opciones
    End Function


    Public Function Update(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Boolean
        ' UPDATE
        Return dbTABLAS.Update(Me, tabla, _Conexion, _tran)

    End Function

    Public Function InsertUpdate(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Integer
        ' UPDATE Si hay una PRIMARY Key en la lista, si no, INSERT
        Dim _Key As Object = dbTABLAS.InsertUpdate(Me, tabla, _Conexion, _tran)
        ' The id changes only when the key is positive; otherwise the current id is returned as it
        ' is, so 7 stays 7 when the call yields 0.
        If _Key > 0 Then id_opciones = _Key
        Return id_opciones
    End Function

    Public Function Delete(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection, Optional ByRef _tran As MySql.Data.MySqlClient.MySqlTransaction = Nothing) As Boolean
        ' DELETE 
        Return dbTABLAS.Delete(Me, tabla, _Conexion, _tran)
    End Function

    Public Shared Function FillList(ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection) As List(Of opciones)
        Using _Command As New MySql.Data.MySqlClient.MySqlCommand
            Dim Lst As New List(Of opciones)
            With _Command
                ' Loads every row of the table, with no filter and no order.
                .CommandText = "SELECT " & opciones.CAMPOS & " FROM " & tabla & " o"
                .Connection = _Conexion
                Dim Mda As New MySql.Data.MySqlClient.MySqlDataAdapter(_Command)
                Dim Dt As New DataTable
                Mda.Fill(Dt)
                CargarLista(Dt, Lst)
            End With

            Return Lst
        End Using
    End Function

    Public Sub FillByopciones(ByVal Id As Integer, ByRef _Conexion As MySql.Data.MySqlClient.MySqlConnection)
        Using _Command As New MySql.Data.MySqlClient.MySqlCommand
            With _Command
                .CommandText = "SELECT " & opciones.CAMPOS & " FROM " & tabla & " o WHERE id_opciones=?id_opciones"
                .Connection = _Conexion
                .Parameters.AddWithValue("id_opciones", Id)
                Dim mdr As New MySql.Data.MySqlClient.MySqlDataAdapter(_Command)
                Dim Dt As New DataTable
                mdr.Fill(Dt)
                ' Fills this instance in place; when no row matches the id, the object keeps its
                ' previous values.
                If Dt.Rows.Count > 0 Then CargarFila(Dt.Rows(0), Me)
            End With
        End Using
    End Sub

    Public Shared Function GetValor(ByVal Descripcion As String, ByVal ValorDefecto As String) As String
        ' The description lookup ignores case, so "Dias" and "DIAS" name the same option. When
        ' nothing matches, a row with the default value is inserted without a transaction and the
        ' cached list is set to Nothing. The final lookup then reads lstOpciones again and needs
        ' it to hold the new row, because First throws on an empty sequence.
        If ClsCacheTaltavel.lstOpciones.Where(Function(o) o.descripcion.ToLower = Descripcion.ToLower).Count = 0 Then
            Dim opcionNew As New opciones()
            opcionNew.valor = ValorDefecto
            opcionNew.descripcion = Descripcion
            opcionNew.Insert(ClsLogicaTicket.getConn, Nothing)
            ClsCacheTaltavel.lstOpciones = Nothing
        End If
        Return ClsCacheTaltavel.lstOpciones.Where(Function(o) o.descripcion.ToLower = Descripcion.ToLower).First.valor
    End Function
    Public Shared Function GetValor(ByVal Descripcion As String, ByVal ValorDefecto As Integer) As String
        If ClsCacheTaltavel.lstOpciones.Where(Function(o) o.descripcion.ToLower = Descripcion.ToLower).Count = 0 Then
            Dim opcionNew As New opciones()
            ' The integer default is stored as text, for example 30 becomes "30". The method
            ' returns the stored string, not the integer.
            opcionNew.valor = ValorDefecto
            opcionNew.descripcion = Descripcion
            opcionNew.Insert(ClsLogicaTicket.getConn, Nothing)
            ClsCacheTaltavel.lstOpciones = Nothing
        End If
        Return ClsCacheTaltavel.lstOpciones.Where(Function(o) o.descripcion.ToLower = Descripcion.ToLower).First.valor
    End Function

    Public ReadOnly Property v_acceso() As String
        Get
            ' Name of the access level as text, taken from the enum value.
            Return acceso.ToString()
        End Get
    End Property

End Class
