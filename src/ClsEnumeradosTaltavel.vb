''' <summary>
''' The schema's tables and columns, read once, and the enums of its columns.
''' </summary>
Public Class ClsEnumeradosTaltavel

    ''' <summary>
    ''' Valued as the position in the opciones.acceso ENUM that acceso+0 returns.
    ''' </summary>
    Public Enum Acceso
        MUYBAJO = 1
    End Enum

    Private Shared _Instancia As ClsEnumeradosTaltavel
    Public Shared ReadOnly Property Instancia As ClsEnumeradosTaltavel
        Get
            If _Instancia Is Nothing Then
                _Instancia = New ClsEnumeradosTaltavel With {.lstColumns = dbCOLUMNS.FillList(ClsLogicaTicket.getConn),
                                                             .lstTables = dbTABLAS.FillList(ClsLogicaTicket.getConn)}
            End If
            Return _Instancia
        End Get
    End Property

    Public Property lstColumns As List(Of dbCOLUMNS)
    Public Property lstTables As List(Of dbTABLAS)

End Class
