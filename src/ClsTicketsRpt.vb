Imports Telerik.Reporting

''' <summary>
''' Builds the new ticket report.
''' </summary>
Public Class ClsTicketsRpt

    ''' <summary>
    ''' One rptTicket per ticket, in the list's order, handed on as one document.
    ''' </summary>
    Public Shared Function rptLstTicket(tickets As List(Of ticket), conComentarios As Boolean) As ReportBook
        Dim Libro As New ReportBook
        For Each t In tickets
            Dim Rpt As New rptTicket
            Rpt.CargarDatos(t, conComentarios)
            Libro.Reports.Add(Rpt)
        Next
        Return Libro
    End Function

End Class
