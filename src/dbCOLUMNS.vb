Imports MySql.Data.MySqlClient

''' <summary>
''' One column of information_schema.COLUMNS, as dbTABLAS reads it to build its SQL.
''' </summary>
Public Class dbCOLUMNS

    Public Property TABLE_NAME As String = ""
    Public Property COLUMN_NAME As String = ""
    Public Property COLUMN_KEY As String = ""
    Public Property EXTRA As String = ""
    Public Property DATA_TYPE As String = ""
    Public Property IS_NULLABLE As String = ""
    ''' <summary>
    ''' Private, yet FillList can set it in its object initializer because that code sits inside
    ''' this class. The query's IFNULL gives 0 for columns with no character length, and getLength
    ''' is the only reader.
    ''' </summary>
    Private CHARACTER_MAXIMUM_LENGTH As Long

    ''' <summary>
    ''' The value a new object starts at and a NULL becomes: 0 for numbers, False for bit, a fixed
    ''' date for dates and "" for text.
    ''' </summary>
    Public ReadOnly Property getDefaultValue As Object
        Get
            ' The match ignores case. Every numeric type gives the Integer 0, even for decimal,
            ' float or double columns, so callers get an Integer rather than a value of the
            ' column's own type.
            Select Case DATA_TYPE.ToLower
                Case "tinyint", "smallint", "mediumint", "int", "bigint", "decimal", "float", "double"
                    Return 0
                Case "bit"
                    Return False
                Case "date", "datetime", "timestamp"
                    Return CDate("1900-01-01 00:00:00")
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Public ReadOnly Property TypeMySQL As MySqlDbType
        Get
            ' These types are mapped by hand. Any other DATA_TYPE goes to the TryParse below.
            Select Case DATA_TYPE.ToLower
                Case "tinyint" : Return MySqlDbType.Byte
                Case "smallint" : Return MySqlDbType.Int16
                Case "mediumint" : Return MySqlDbType.Int24
                Case "int" : Return MySqlDbType.Int32
                Case "bigint" : Return MySqlDbType.Int64
                Case "char" : Return MySqlDbType.String
            End Select
            Dim Tipo As MySqlDbType
            ' TryParse ignores case and matches DATA_TYPE against the names of MySqlDbType, so
            ' "datetime" gives DateTime and "varchar" gives VarChar. A name with no matching
            ' member falls back to VarChar.
            If [Enum].TryParse(DATA_TYPE, True, Tipo) Then Return Tipo
            Return MySqlDbType.VarChar
        End Get
    End Property

    ''' <summary>
    ''' The character length, capped to fit an Integer (a longtext holds 4294967295); 0 when the
    ''' column has none.
    ''' </summary>
    Public ReadOnly Property getLength As Integer
        Get
            ' A varchar(50) gives 50. An int gives 0, from the query's IFNULL. A longtext's
            ' 4294967295 does not fit an Integer, so it is cut to Integer.MaxValue, 2147483647,
            ' before CInt.
            Return CInt(Math.Min(CHARACTER_MAXIMUM_LENGTH, Integer.MaxValue))
        End Get
    End Property

    ''' <summary>
    ''' Filters by ClsCacheTaltavel.Instancia.DB, which is the database of ClsLogicaTicket.getConn,
    ''' whatever database _Conexion points to. Both are expected to name the same schema.
    ''' </summary>
    Public Shared Function FillList(ByRef _Conexion As MySqlConnection) As List(Of dbCOLUMNS)
        Using cmd As New MySqlCommand
            Dim Lista As New List(Of dbCOLUMNS)
            With cmd
                ' The ORDER BY keeps each table's columns together and in their declared order.
                .CommandText = "SELECT TABLE_NAME, COLUMN_NAME, COLUMN_KEY, EXTRA, DATA_TYPE, IS_NULLABLE, IFNULL(CHARACTER_MAXIMUM_LENGTH,0) AS CHARACTER_MAXIMUM_LENGTH FROM information_schema.COLUMNS WHERE TABLE_SCHEMA=?baseDatos ORDER BY TABLE_NAME, ORDINAL_POSITION"
                .Parameters.AddWithValue("?baseDatos", ClsCacheTaltavel.Instancia.DB.Trim)
                .Connection = _Conexion
                Dim dA As New MySqlDataAdapter(cmd)
                Dim Dt As New DataTable
                ' DbDataAdapter.Fill opens the connection itself when it is closed and closes it
                ' again afterwards. A connection that is already open stays open.
                dA.Fill(Dt)
                For Each dRow As DataRow In Dt.Rows
                    ' The DataRow values are Object and are converted implicitly to String and
                    ' Long on assignment.
                    Lista.Add(New dbCOLUMNS With {.TABLE_NAME = dRow("TABLE_NAME"), .COLUMN_NAME = dRow("COLUMN_NAME"), .COLUMN_KEY = dRow("COLUMN_KEY"),
                              .EXTRA = dRow("EXTRA"), .DATA_TYPE = dRow("DATA_TYPE"), .IS_NULLABLE = dRow("IS_NULLABLE"), .CHARACTER_MAXIMUM_LENGTH = dRow("CHARACTER_MAXIMUM_LENGTH")})
                Next
            End With
            Return Lista
        End Using
    End Function

End Class
