''' <summary>
''' Values of the schema kept between reads.
''' </summary>
Public Class ClsCacheTaltavel

    Public Shared ReadOnly Property Instancia As New ClsCacheTaltavel

    ''' <summary>
    ''' The schema's name: the database of the shared connection.
    ''' </summary>
    Public ReadOnly Property DB As String
        Get
            Return ClsLogicaTicket.getConn.Database
        End Get
    End Property

    Private Shared _lstOpciones As List(Of opciones)
    ''' <summary>
    ''' Loaded on the first read, and again on the next read after it is set to Nothing.
    ''' </summary>
    Public Shared Property lstOpciones As List(Of opciones)
        Get
            If _lstOpciones Is Nothing Then _lstOpciones = opciones.FillList(ClsLogicaTicket.getConn)
            Return _lstOpciones
        End Get
        Set(value As List(Of opciones))
            _lstOpciones = value
        End Set
    End Property

End Class
