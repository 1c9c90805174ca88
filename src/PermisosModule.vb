Imports MySql.Data.MySqlClient
Module PermisosModule
    ''' <summary>
    ''' Holds a new, unopened connection until ConexionTaltavel is assigned.
    ''' </summary>
    Dim conn As New MySqlConnection
    Public Property ConexionTaltavel() As MySqlConnection
        Get
            Return conn
        End Get
        Set(ByVal Value As MySqlConnection)
            conn = Value
        End Set
    End Property


End Module
