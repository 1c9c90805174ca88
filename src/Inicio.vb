Module Inicio
    ''' <summary>
    ''' Tickets.exe idUsuario connectionString
    ''' </summary>
    Sub Main(args As String())
        Application.Run(New FrmTickets(CInt(args(0)), args(1)))
    End Sub
End Module
