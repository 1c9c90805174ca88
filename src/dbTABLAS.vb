' Maps plain objects onto MySQL tables by reflection, using per-table column metadata from the
' shared ClsEnumeradosTaltavel instance to build SQL text and parameters. FillList reads the table
' names of the configured schema, and each table's columns are filtered lazily from the shared
' column list by a case-insensitive name match. misColumnas narrows those columns by primary key,
' auto-increment and timestamp flags; Insert, Update, InsertUpdate and Delete build statements
' from its output and bind each value from the object property of the same name. Nuevo, CargarFila
' and Clone go the other way, filling matching writable properties from defaults, a DataRow or
' another object.
Imports Tickets.dbCOLUMNS
Imports MySql.Data.MySqlClient

Public Class dbTABLAS

    Public Property name As String = ""

    ''' <summary>
    ''' Alias used by CAMPOS: the first character of the table name, so "tickets" gives "t"; an
    ''' empty name makes Substring throw.
    ''' </summary>
    Public Shared ReadOnly Property prefijo(tabla As String) As String
        Get
            Return tabla.Substring(0, 1)
        End Get
    End Property

    Private _lstColumnas As List(Of dbCOLUMNS)
    ''' <summary>
    ''' Filled on first read and cached, so changing name afterwards does not refresh the list; the
    ''' match against TABLE_NAME ignores case.
    ''' </summary>
    Public ReadOnly Property lstColumnas As List(Of dbCOLUMNS)
        Get
            If (_lstColumnas Is Nothing) Then
                _lstColumnas = New List(Of dbCOLUMNS)()
                _lstColumnas = ClsEnumeradosTaltavel.Instancia.lstColumns.Where(Function(c) c.TABLE_NAME.ToLower = name.ToLower).ToList
            End If
            Return _lstColumnas
        End Get
    End Property
    ''' <summary>
    ''' Looks the table up in the shared table list and reuses that instance's cached columns; an
    ''' unknown table yields a new empty list rather than Nothing.
    ''' </summary>
    Public Shared ReadOnly Property lstColumnas(tabla As String) As List(Of dbCOLUMNS)
        Get
            Dim c = ClsEnumeradosTaltavel.Instancia.lstTables.Find(Function(x) x.name.ToLower = tabla.ToLower)
            If c IsNot Nothing Then
                Return c.lstColumnas
            End If
            Return New List(Of dbCOLUMNS)
        End Get
    End Property

    ''' <summary>
    ''' Each filter left as Nothing is ignored: esPrimary True keeps only COLUMN_KEY "PRI" and False
    ''' keeps the rest, and esAutoIncrement works the same way on EXTRA. For id (PRI,
    ''' auto_increment), nombre and fecha (timestamp), (t, , False, False) gives nombre, (t, False)
    ''' gives nombre and fecha, and (t, True) gives id.
    ''' </summary>
    Public Shared ReadOnly Property misColumnas(tabla As String, Optional esPrimary As Boolean? = Nothing, Optional esAutoIncrement As Boolean? = Nothing, Optional incluirTimeStamp As Boolean = True) As List(Of String)
        Get
            Return dbTABLAS.lstColumnas(tabla).Where(Function(c)
                                                         Dim filtro As Boolean? = If(esPrimary.HasValue, esPrimary = (c.COLUMN_KEY = "PRI"), True) AndAlso If(esAutoIncrement.HasValue, esAutoIncrement = c.EXTRA.ToLower.Contains("auto_increment"), True)
                                                         ' Timestamp exclusion is applied last, so it removes
                                                         ' a timestamp column even when the key and
                                                         ' auto-increment filters kept it.
                                                         filtro = If(Not incluirTimeStamp AndAlso c.DATA_TYPE = "timestamp", False, filtro)
                                                         Return filtro.GetValueOrDefault()
                                                     End Function).Select(Function(c) c.COLUMN_NAME).ToList
        End Get
    End Property

    ''' <summary>
    ''' Comma-separated, alias-qualified list of every column, e.g. "t.id,t.nombre,t.fecha" for
    ''' table "tickets" with those columns.
    ''' </summary>
    Public Shared ReadOnly Property CAMPOS(tabla As String) As String
        Get
            Return String.Join(",", dbTABLAS.misColumnas(tabla).Select(Function(x) dbTABLAS.prefijo(tabla) & "." & x))
        End Get
    End Property

    Public Sub New()
    End Sub


    Public Sub New(ByVal Nombre As String)
        name = Nombre
    End Sub

    ''' <summary>
    ''' Resets the object to column defaults: each column with a writable property of exactly the
    ''' same name (GetProperty is case-sensitive) gets getDefaultValue converted to the property's
    ''' type; other columns are skipped.
    ''' </summary>
    Public Shared Sub Nuevo(Obj As Object, tabla As String)
        For Each c In dbTABLAS.lstColumnas(tabla)
            Dim prop = Obj.GetType().GetProperty(c.COLUMN_NAME)
            If Not prop Is Nothing AndAlso prop.CanWrite Then
                prop.SetValue(Obj, CTypeDynamic(c.getDefaultValue, prop.PropertyType), Nothing)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Lists the tables of the schema named by the trimmed ClsCacheTaltavel.Instancia.DB; the data
    ''' adapter opens the connection itself if it is closed and closes it again after filling.
    ''' </summary>
    Public Shared Function FillList(ByRef _Conexion As MySqlConnection) As List(Of dbTABLAS)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of dbTABLAS)
            With cmd
                .CommandText = "SELECT TABLE_NAME FROM information_schema.TABLES C WHERE TABLE_SCHEMA=?baseDatos"
                .Parameters.AddWithValue("?baseDatos", ClsCacheTaltavel.Instancia.DB.Trim)
                .Connection = _Conexion
                Dim dA As New MySqlDataAdapter(cmd)
                Dim Dt As New DataTable
                dA.Fill(Dt)
                CargarLista(Dt, Lista)
            End With
            Return Lista
        End Using
    End Function

    ''' <summary>
    ''' Appends one dbTABLAS per row to the caller's list; a NULL TABLE_NAME becomes an empty name.
    ''' </summary>
    Private Shared Sub CargarLista(ByRef Dt As DataTable, ByRef Lista As List(Of dbTABLAS))
        If Dt.Rows.Count > 0 Then
            For Each dRow As DataRow In Dt.Rows
                Dim Obj As New dbTABLAS
                If dRow.Item("TABLE_NAME") IsNot DBNull.Value Then
                    Obj.name = CStr(dRow.Item("TABLE_NAME"))
                Else
                    Obj.name = ""
                End If
                Lista.Add(Obj)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Copies each column property, plus EstadoFila when present, from Obj to Clon; the
    ''' PropertyInfo comes from Clon's type, so Obj must be of that type for GetValue to succeed.
    ''' </summary>
    Public Shared Sub Clone(Obj As Object, tabla As String, Clon As Object)
        For Each col In dbTABLAS.lstColumnas(tabla)
            Dim prop = Clon.GetType().GetProperty(col.COLUMN_NAME)
            If Not prop Is Nothing AndAlso prop.CanWrite Then
                prop.SetValue(Clon, prop.GetValue(Obj, Nothing), Nothing)
            End If
        Next
        ' EstadoFila is not a table column, so it is copied separately and without the CanWrite
        ' check used for columns.
        Dim prop2 = Clon.GetType().GetProperty("EstadoFila")
        If Not prop2 Is Nothing Then
            prop2.SetValue(Clon, prop2.GetValue(Obj, Nothing), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Loads a DataRow into the object; every column with a writable property must exist in the
    ''' row, and a DBNull cell becomes the column default rather than Nothing.
    ''' </summary>
    Public Shared Sub CargarFila(Obj As Object, tabla As String, ByRef Fila As DataRow)
        For Each c In dbTABLAS.lstColumnas(tabla)
            Dim prop = Obj.GetType().GetProperty(c.COLUMN_NAME)
            If Not prop Is Nothing AndAlso prop.CanWrite Then
                If Not (Fila(c.COLUMN_NAME) Is DBNull.Value) Then
                    Dim value = CTypeDynamic(Fila(c.COLUMN_NAME), prop.PropertyType)
                    prop.SetValue(Obj, value, Nothing)
                Else
                    prop.SetValue(Obj, CTypeDynamic(c.getDefaultValue, prop.PropertyType), Nothing)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts the object's values, leaving auto-increment and timestamp columns out of the column
    ''' list so the server fills them, and returns LastInsertedId.
    ''' </summary>
    Public Shared Function Insert(Obj As Object, tabla As String, ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        Dim Parametros As MySqlParameter
        Dim _t As MySqlTransaction
        Dim cmd As New MySqlCommand
        Using cmd

            ' A closed connection is opened here and is not closed again by this method.
            If _Conexion.State = ConnectionState.Closed Then _Conexion.Open()
            ' A transaction is started, committed and rolled back here only when the caller passes
            ' none; a caller's transaction is left for the caller to finish.
            If _tran Is Nothing Then
                _t = _Conexion.BeginTransaction
            Else
                _t = _tran
            End If
            cmd.Transaction = _t
            cmd.Connection = _Conexion

            Try
                With cmd

                    .CommandText = "INSERT INTO " & tabla & " (" & String.Join(",", dbTABLAS.misColumnas(tabla, , False, False).ToArray) & ") VALUES (" & String.Join(",", dbTABLAS.misColumnas(tabla, , False, False).Select(Function(x) "?" & x).ToArray) & ")"

                    ' A parameter is created for every column, including ones absent from the
                    ' statement text. The value comes from the matching property, or the column
                    ' default when there is none.
                    For Each c In dbTABLAS.lstColumnas(tabla)
                        Parametros = .Parameters.Add("?" & c.COLUMN_NAME, c.TypeMySQL, c.getLength)
                        Dim prop = Obj.GetType().GetProperty(c.COLUMN_NAME)
                        Dim value = c.getDefaultValue
                        If Not prop Is Nothing Then
                            value = prop.GetValue(Obj, Nothing)
                        End If
                        ' A nullable column holding Nothing or a value equal to its default is
                        ' sent as NULL; if getDefaultValue gives 0, a nullable integer property
                        ' holding 0 is stored as NULL.
                        If c.IS_NULLABLE = "YES" AndAlso (value Is Nothing OrElse value.Equals(c.getDefaultValue)) Then
                            Parametros.Value = DBNull.Value
                        Else
                            Parametros.Value = value
                        End If
                    Next
                    .ExecuteNonQuery()
                    If _tran Is Nothing Then _t.Commit()
                End With
            Catch ex As Exception
                If _tran Is Nothing Then _t.Rollback()
                ' Callers receive a plain Exception carrying only the original message.
                Throw New Exception(ex.Message)
            End Try
            Return cmd.LastInsertedId
        End Using
    End Function

    ''' <summary>
    ''' Builds SET from all non-key columns, timestamps included, and WHERE from the key columns,
    ''' e.g. "UPDATE tickets SET nombre=?nombre,fecha=?fecha WHERE id=?id". Returns True whenever no
    ''' exception occurs, even if no row matched.
    ''' </summary>
    Public Shared Function Update(Obj As Object, tabla As String, ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        Dim _t As MySqlTransaction
        Dim Parametros As MySqlParameter
        Dim cmd As New MySqlCommand
        Using cmd

            If _Conexion.State = ConnectionState.Closed Then _Conexion.Open()
            If _tran Is Nothing Then
                _t = _Conexion.BeginTransaction
            Else
                _t = _tran
            End If
            cmd.Transaction = _t
            cmd.Connection = _Conexion

            Try
                With cmd

                    .CommandText = "UPDATE " & tabla & " SET " & String.Join(",", dbTABLAS.misColumnas(tabla, False, , ).Select(Function(x) x & "=?" & x).ToArray) & " WHERE " _
                    & String.Join(" AND ", dbTABLAS.misColumnas(tabla, True, , ).Select(Function(x) x & "=?" & x).ToArray)

                    For Each c In dbTABLAS.lstColumnas(tabla)
                        Parametros = .Parameters.Add("?" & c.COLUMN_NAME, c.TypeMySQL, c.getLength)
                        Dim prop = Obj.GetType().GetProperty(c.COLUMN_NAME)
                        Dim value = c.getDefaultValue
                        If Not prop Is Nothing Then
                            value = prop.GetValue(Obj, Nothing)
                        End If
                        If c.IS_NULLABLE = "YES" AndAlso (value Is Nothing OrElse value.Equals(c.getDefaultValue)) Then
                            Parametros.Value = DBNull.Value
                        Else
                            Parametros.Value = value
                        End If
                    Next
                    .ExecuteNonQuery()
                    If _tran Is Nothing Then _t.Commit()
                End With
            Catch ex As Exception
                If _tran Is Nothing Then _t.Rollback()
                Throw New Exception(ex.Message)
            End Try
            Return True
        End Using
    End Function

    ''' <summary>
    ''' Unlike Insert, the column list keeps auto-increment and key columns, so the object's key is
    ''' sent; only timestamp columns are left out.
    ''' </summary>
    Public Shared Function InsertUpdate(Obj As Object, tabla As String, ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Integer
        Dim _t As MySqlTransaction
        Dim Parametros As MySqlParameter
        Dim cmd As New MySqlCommand
        Using cmd

            If _Conexion.State = ConnectionState.Closed Then _Conexion.Open()
            If _tran Is Nothing Then
                _t = _Conexion.BeginTransaction
            Else
                _t = _tran
            End If
            cmd.Transaction = _t
            cmd.Connection = _Conexion

            Try
                With cmd

                    .CommandText = "INSERT INTO " & tabla & " (" & String.Join(",", dbTABLAS.misColumnas(tabla, , , False).ToArray) & ") VALUES (" _
                                    & String.Join(",", dbTABLAS.misColumnas(tabla, , , False).Select(Function(x) "?" & x).ToArray) & ")"

                    ' When the key already exists, every non-key column is overwritten from the
                    ' same parameters, so one call either adds or updates the row.
                    .CommandText &= " ON DUPLICATE KEY UPDATE " & String.Join(",", dbTABLAS.misColumnas(tabla, False, , ).Select(Function(x) x & "=?" & x).ToArray)


                    For Each c In dbTABLAS.lstColumnas(tabla)
                        Parametros = .Parameters.Add("?" & c.COLUMN_NAME, c.TypeMySQL, c.getLength)
                        Dim prop = Obj.GetType().GetProperty(c.COLUMN_NAME)
                        Dim value = c.getDefaultValue
                        If Not prop Is Nothing Then
                            value = prop.GetValue(Obj, Nothing)
                        End If
                        If c.IS_NULLABLE = "YES" AndAlso (value Is Nothing OrElse value.Equals(c.getDefaultValue)) Then
                            Parametros.Value = DBNull.Value
                        Else
                            Parametros.Value = value
                        End If
                    Next
                    .ExecuteNonQuery()
                    If _tran Is Nothing Then _t.Commit()
                End With
            Catch ex As Exception
                If _tran Is Nothing Then _t.Rollback()
                Throw New Exception(ex.Message)
            End Try
            Return cmd.LastInsertedId
        End Using
    End Function

    ''' <summary>
    ''' Deletes by primary key only, e.g. "DELETE FROM tickets WHERE id=?id"; returns True even when
    ''' no row was removed.
    ''' </summary>
    Public Shared Function Delete(Obj As Object, tabla As String, ByRef _Conexion As MySqlConnection, Optional ByRef _tran As MySqlTransaction = Nothing) As Boolean
        Dim _t As MySqlTransaction
        Dim Parametros As MySqlParameter
        Using cmd As New MySqlCommand
            If _Conexion.State = ConnectionState.Closed Then _Conexion.Open()
            If _tran Is Nothing Then
                _t = _Conexion.BeginTransaction
            Else
                _t = _tran
            End If
            cmd.Transaction = _t
            cmd.Connection = _Conexion

            Try
                With cmd
                    .CommandText = "DELETE FROM " & tabla & " WHERE " & String.Join(" AND ", dbTABLAS.misColumnas(tabla, True, , ).Select(Function(x) x & "=?" & x).ToArray)

                    ' Only key columns get parameters, since they are the only ones named in the
                    ' WHERE clause.
                    For Each c In dbTABLAS.lstColumnas(tabla).Where(Function(col) col.COLUMN_KEY = "PRI").ToList
                        Parametros = .Parameters.Add("?" & c.COLUMN_NAME, c.TypeMySQL, c.getLength)
                        Dim prop = Obj.GetType().GetProperty(c.COLUMN_NAME)
                        Dim value = c.getDefaultValue
                        If Not prop Is Nothing Then
                            value = prop.GetValue(Obj, Nothing)
                        End If
                        If c.IS_NULLABLE = "YES" And (value Is Nothing OrElse value.Equals(c.getDefaultValue)) Then
                            Parametros.Value = DBNull.Value
                        Else
                            Parametros.Value = value
                        End If
                    Next
                    .ExecuteNonQuery()
                    If _tran Is Nothing Then _t.Commit()
                End With
            Catch ex As Exception
                If _tran Is Nothing Then _t.Rollback()
                Throw New Exception(ex.Message)
            End Try
            Return True
        End Using
    End Function


End Class
