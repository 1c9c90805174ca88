''' <summary>Printing the selected tickets.</summary>
Public Class ReportesTest

    Public Sub New()
        Reiniciar()
    End Sub

    <Fact>
    Public Sub ImprimirTicketsSeleccionados()
        ' The first ticket has two recipients and two comments, so its report row must join
        ' several users and texts, while the second is a plain one-to-one ticket.
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis, Juan})
        NuevoComentario(Id, "Reinicie el router", Luis)
        NuevoComentario(Id, "Sigue igual", Juan)
        Dim Otro = NuevoTicket("Toner", "Falta toner", Luis, {Ana})
        Dim Frm = Abrir(Ana)
        SeleccionarVarios(Frm, Id, Otro)
        Dim Filas As New List(Of String)
        ' The handler copies each viewer row as its cell values joined by "|" and then closes the
        ' report, so the rows are captured before the form goes away.
        Cuando(Of FrmReportes)(Sub(Rpt)
                                   For Each r As DataGridViewRow In Rpt.CrystalReportViewer1.Rows
                                       Filas.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
                                   Next
                                   Rpt.Close()
                               End Sub)
        Frm.ImprimirTicketsSeleccionadosToolStripMenuItem.PerformClick()
        Frm.Close()

        ' One row per selected ticket. Each row starts with the id and the writer's name, and the
        ' Toner row continues with its single recipient and its title.
        Assert.Equal(2, Filas.Count)
        Dim Red = Filas.Single(Function(f) f.Contains("|Red|"))
        Assert.StartsWith(Id & "|ana|", Red)
        Assert.Contains("juan", Red)
        Assert.Contains("luis", Red)
        Assert.Contains("Reinicie el router", Red)
        Assert.Contains("Sigue igual", Red)
        Assert.StartsWith(Otro & "|luis|ana|Toner|", Filas.Single(Function(f) f.Contains("|Toner|")))
    End Sub

    ''' <summary>
    ''' Single throws if no report form is open, or more than one, so each call must close its
    ''' report before the next click.
    ''' </summary>
    Private Shared Function Reporte(Frm As FrmTickets, Boton As ToolStripMenuItem) As String
        Boton.PerformClick()
        Dim Rpt = Application.OpenForms.OfType(Of FrmReportesTelerik).Single
        Dim Texto = Rpt.ReportViewer1.Text
        Rpt.Close()
        Return Texto
    End Function

    <Fact>
    Public Sub NuevoReporteConYSinComentarios()
        Dim Id = NuevoTicket("Red", "Sin internet", Ana, {Luis, Juan})
        NuevoComentario(Id, "Reinicie el router", Luis)
        ' The comment time is pinned to a fixed value so the expected comment line can be built
        ' exactly, using the same Date.ToString formatting as the report.
        Ejecutar("UPDATE ticket_coment SET fechahora='2026-12-01 10:30:00'")
        Dim Otro = NuevoTicket("Toner", "Falta toner", Luis, {Ana})
        Dim Frm = Abrir(Ana)
        SeleccionarVarios(Frm, Id, Otro)

        ' Each ticket block has seven lines: "Ticket", the title, the recipients joined by ", ",
        ' the text and three labels. The Red ticket adds one "user | text | time" line, so the
        ' Toner block starts at index 8.
        Dim Con = Reporte(Frm, Frm.btnImprimirTicketsConComentarios).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal({"Ticket", "Red", "juan, luis", "Sin internet", "De:", "Asunto:", "Comentarios:"}, Con.Take(7))
        Assert.Equal("luis | Reinicie el router | " & New Date(2026, 12, 1, 10, 30, 0).ToString, Con(7))
        Assert.Equal({"Ticket", "Toner", "ana", "Falta toner", "De:", "Asunto:", "Comentarios:"}, Con.Skip(8))

        ' Without comments, the "Comentarios:" label and the comment lines are gone. The whole
        ' text is compared exactly, so there is no trailing line break.
        Dim Sin = Reporte(Frm, Frm.btnImprimirTicketsSinComentarios)
        Assert.Equal(String.Join(vbCrLf, {"Ticket", "Red", "juan, luis", "Sin internet", "De:", "Asunto:", "Ticket", "Toner", "ana", "Falta toner", "De:", "Asunto:"}), Sin)
        Frm.Close()
    End Sub

End Class
