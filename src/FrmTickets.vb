''' <summary>
''' Lists the current user's tickets in a grid and shows the selected ticket's comments as stacked
''' read-only text boxes, each with edit and delete buttons, built in code inside ComentPanel. All
''' data work goes through one ClsLogicaTicket instance created in the constructors, and the current
''' user id is read back from My.Settings throughout. After any change to comments, the handlers
''' call the SelectionChanged handler directly to rebuild the comment panel. Closing a ticket adds
''' its reason as a comment and closes it inside one transaction. A toolbar toggle switches between
''' open ('N') and closed ('C') tickets and locks the editing buttons while closed tickets or search
''' results are shown.
''' </summary>
Public Class FrmTickets
    
    ''' <summary>
    ''' Created in both constructors after the settings are written, so every handler here can
    ''' assume it is set.
    ''' </summary>
    Dim cls As ClsLogicaTicket
    Private Sub FrmTickets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Buscar("N"c)  'buscamos todos los tickets vigentes
    End Sub

    ''' <summary>
    ''' Estado is passed through unchanged; the handlers only use 'N' for open tickets and 'C' for
    ''' closed ones.
    ''' </summary>
    Private Sub Buscar(Estado As Char)
        TicketDataGridView.DataSource = cls.FillByTickets(My.Settings.idUserActual, Estado)
    End Sub
#Region "Botones DgTickets"
    ''' <summary>
    ''' These fields only ever point at the last controls built; each button's Click is wired with
    ''' AddHandler and identified by its Tag, not through these fields.
    ''' </summary>
    Dim WithEvents CtrlTexto As TextBox
    Dim WithEvents CtrlEditBoton As Button
    Dim WithEvents CtrlDeleteBoton As Button

    Private Sub TicketDataGridView_SelectionChanged(sender As Object, e As EventArgs) Handles TicketDataGridView.SelectionChanged
        ' Nothing is rebuilt when no row is selected, so the panel keeps the previous ticket's
        ' comments.
        If TicketDataGridView.SelectedRows.Count > 0 Then
            Try
                ' A true ReadOnly flag limits closing to the ticket's creator; a false one lets
                ' anyone close it. A DBNull cell fails the cast and lands in the Catch below.
                If CType(TicketDataGridView.CurrentRow.Cells(ReadOnlyDataGridView.Name).Value, Boolean) Then
                    If TicketDataGridView.CurrentRow.Cells(id_usuarioDataGridView.Name).Value = My.Settings.idUserActual Then
                        FinalizarToolStripButton.Enabled = True ' si se puede cerrar y el user es origen habilito cerrar
                    Else
                        FinalizarToolStripButton.Enabled = False
                    End If
                Else
                    FinalizarToolStripButton.Enabled = True  ' en caso de que se pueda cerrar el que sea lo habilito
                End If

                DescripcionTextBox.Text = TicketDataGridView.CurrentRow.Cells(textoDataGridView.Name).Value
                ' The list is rebuilt from scratch on every call, including the direct calls after
                ' add, edit and delete, so clearing first keeps old boxes from stacking under the
                ' new ones. The old ones are disposed, which frees their windows and handlers.
                For Each Ctrl As Control In ComentPanel.Controls.Cast(Of Control).ToList()
                    ToolTip1.SetToolTip(Ctrl, Nothing)
                    Ctrl.Dispose()
                Next
                ComentPanel.Controls.Clear()        'Borra todos los comentarios del panel
                Dim LastPosY As Integer = 0
                Dim SwitchColor As Color = Color.PaleGoldenrod
                ' Each row becomes one 100 px slot: the text box at x=40 and the edit and delete
                ' buttons 25 and 50 px below the slot's top. For example, the third comment sits
                ' at y=200 with its buttons at 225 and 250.
                For Each Drw As DataRow In cls.FillByComentTickets(TicketDataGridView.CurrentRow.Cells(id_ticketDataGridView.Name).Value).Rows
                    ' The colour flips before use, so the first comment is LemonChiffon, the
                    ' second PaleGoldenrod, and so on.
                    If SwitchColor = Color.PaleGoldenrod Then
                        SwitchColor = Color.LemonChiffon
                    Else
                        SwitchColor = Color.PaleGoldenrod
                    End If
                    CtrlTexto = New TextBox()
                    CtrlTexto.Location = New Point(40, LastPosY)
                    CtrlTexto.Multiline = True
                    CtrlTexto.Name = "CommentTextBox" & Drw("id_coment")
                    CtrlTexto.ReadOnly = True
                    CtrlTexto.ScrollBars = ScrollBars.Vertical
                    CtrlTexto.Size = New Size(370, 100)
                    CtrlTexto.BackColor = SwitchColor

                    CtrlEditBoton = New Button()
                    With CtrlEditBoton
                        .Image = My.Resources.comment_edit
                        .Location = New Point(5, LastPosY + 25)
                        .Name = "CommentEditButton" & Drw("id_coment")
                        ' Tag carries id_coment so the shared click handlers know which comment to
                        ' load, update or delete.
                        .Tag = Drw.Item("id_coment")
                        .Size = New Size(29, 23)
                        .UseVisualStyleBackColor = True
                        AddHandler .Click, AddressOf Me.CtrlEditBoton_Click ' usare Tag para marcar el id_coment
                    End With
                    ToolTip1.SetToolTip(CtrlEditBoton, "Editar Comentario")
                    ComentPanel.Controls.Add(CtrlEditBoton)

                    CtrlDeleteBoton = New Button()
                    With CtrlDeleteBoton
                        .Image = My.Resources.comment_delete
                        .Location = New Point(5, LastPosY + 50)
                        .Name = "CommentDeleteButton" & Drw("id_coment")
                        .Tag = Drw.Item("id_coment")
                        .Size = New Size(29, 23)
                        .UseVisualStyleBackColor = True
                        AddHandler .Click, AddressOf Me.CtrlDeleteBoton_Click ' usare Tag para marcar el id_coment para saber cual borrar
                    End With
                    ToolTip1.SetToolTip(CtrlDeleteBoton, "Borrar Comentario")
                    ComentPanel.Controls.Add(CtrlDeleteBoton)
                    ' Edit and delete are enabled when the current user created either the ticket
                    ' or this comment; everyone else gets disabled buttons.
                    If TicketDataGridView.CurrentRow.Cells(id_usuarioDataGridView.Name).Value = My.Settings.idUserActual Or Drw.Item("id_usuario") = My.Settings.idUserActual Then
                        CtrlEditBoton.Enabled = True
                        CtrlDeleteBoton.Enabled = True
                    Else
                        CtrlEditBoton.Enabled = False
                        CtrlDeleteBoton.Enabled = False
                    End If
                    ' The header reads "Publicado por:<usuario>  Fecha:<date> Hora:<time>" on one
                    ' line, with the comment text on the next line after vbCrLf.
                    Dim StrComment As String = "Publicado por:" & Drw.Item("usuario") & "  "
                    StrComment = StrComment + "Fecha:" & CDate(Drw.Item("fechahora")).Date & " "
                    StrComment = StrComment + "Hora:" & CDate(Drw.Item("fechahora")).TimeOfDay.ToString + vbCrLf
                    StrComment = StrComment & Drw.Item("texto")
                    CtrlTexto.Text = StrComment
                    ComentPanel.Controls.Add(CtrlTexto)
                    LastPosY = LastPosY + 100
                    ComentPanel.Focus()
                Next
                ' Slots are placed at fixed positions beyond the panel's height, so AutoScroll is
                ' what makes later comments reachable.
                ComentPanel.AutoScroll = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub


    Private Sub CtrlDeleteBoton_Click(sender As Object, e As EventArgs)
        ' Only a Yes answer deletes; any other answer leaves the comment untouched.
        If MessageBox.Show("¿Esta seguro que desea borrar el comentario?", "SEGURO", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            Try
                cls.deleteComentario(sender.tag)
                ' Rebuilding disposes the button that raised this click, so nothing after this
                ' call may use sender.
                TicketDataGridView_SelectionChanged(sender, e)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub CtrlEditBoton_Click(sender As Object, e As EventArgs)
        Dim frmDlg As New DlgComentario
        frmDlg.Text = "Modificar Comentario"
        frmDlg.Owner = Me
        ' The dialog opens pre-filled with the stored text for the comment in the button's Tag.
        frmDlg.ComentarioTextBox.Text = cls.FillByComentario(sender.tag)
        If frmDlg.ShowDialog = DialogResult.OK Then
            Try
                ' The update records the current user alongside the edited text.
                cls.updateComentario(sender.tag,
                                      frmDlg.Comentario,
                                      My.Settings.idUserActual)
                TicketDataGridView_SelectionChanged(sender, e) ' actualizo los comentarios 
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
#End Region


    Private Sub FrmTickets_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(sender As Object, e As EventArgs) Handles NuevoToolStripButton.Click
        Dim frm As New FrmNewTicket
        frm.Owner = Me
        If frm.ShowDialog = DialogResult.OK Then
            MessageBox.Show("Ticket creado con exito", "Atencion", MessageBoxButtons.OK)
            RefreshToolStripButton_Click(sender, e)
        End If
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        Buscar("N"c)
    End Sub

    Private Sub NuevoComentarioToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NuevoComentarioToolStripButton.Click
        ' Without a current row there is no ticket id to attach the comment to.
        If TicketDataGridView.CurrentRow Is Nothing Then Exit Sub ' no hay ticket para comentar
        Dim frmDlg As New DlgComentario

        frmDlg.Owner = Me
        If frmDlg.ShowDialog = DialogResult.OK Then
            ' The id is read after the dialog closes, so the comment goes to whatever row is
            ' current at that moment.
            Dim IdTicket As Integer = TicketDataGridView.CurrentRow.Cells(id_ticketDataGridView.Name).Value
            Try
                cls.newComentario(IdTicket, _
                                  frmDlg.Comentario, _
                                  My.Settings.idUserActual)
                TicketDataGridView_SelectionChanged(sender, e) ' actualizo los comentarios 
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub FinalizarToolStripButton_Click(sender As Object, e As EventArgs) Handles FinalizarToolStripButton.Click
        If TicketDataGridView.CurrentRow Is Nothing Then Exit Sub ' no hay ticket para cerrar
        Dim frmDlg As New DlgComentario
        frmDlg.Text = "Motivo cerrado"
        frmDlg.Owner = Me
        If frmDlg.ShowDialog = DialogResult.OK Then
            Dim IdTicket As Integer = TicketDataGridView.CurrentRow.Cells(id_ticketDataGridView.Name).Value

            ' The new comment and the close share one transaction: either both are committed or
            ' both are rolled back.
            cls.IniciarTrn()
            Try
                cls.newComentario(IdTicket, _
                                  frmDlg.Comentario, _
                                  My.Settings.idUserActual)

                cls.closeTicket(IdTicket)
                cls.getTrn.Commit()
                ' Reloads the open ('N') list after the commit; on failure the rollback runs and
                ' the list is left as it was.
                RefreshToolStripButton_Click(sender, e)
            Catch ex As Exception
                cls.getTrn.Rollback()
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the user id in My.Settings and persists it, then sets the connection string setting
    ''' that the data layer reads.
    ''' </summary>
    Public Sub New(Idusuario As Integer, connectionString As String)
        ' La llamada a InitializeComponent() es necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        With My.Settings
            .idUserActual = Idusuario
            .Save()
            .Item("taltavelConnectionString") = connectionString
        End With
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        cls = New ClsLogicaTicket
    End Sub
    ''' <summary>
    ''' Variant that reuses an existing MySQL connection. It is handed to ClsLogicaTicket through
    ''' the type name, so it is shared by every user of that class, and its connection string is
    ''' also copied into settings.
    ''' </summary>
    Public Sub New(Idusuario As Integer, conn As MySql.Data.MySqlClient.MySqlConnection)
        ' La llamada a InitializeComponent() es necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        With My.Settings
            .idUserActual = Idusuario
            .Save()
        End With
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        cls = New ClsLogicaTicket
        ClsLogicaTicket.getConn = conn
        My.Settings.Item("taltavelConnectionString") = conn.ConnectionString
    End Sub

    Private Sub CerrarButton_Click(sender As Object, e As EventArgs) Handles CerrarButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Que=True enables the new-ticket, comment, close and refresh buttons; False disables all
    ''' four.
    ''' </summary>
    Private Sub CloseOpenCtrl(Que As Boolean)
        Me.NuevoToolStripButton.Enabled = Que
        Me.NuevoComentarioToolStripButton.Enabled = Que
        Me.FinalizarToolStripButton.Enabled = Que
        Me.RefreshToolStripButton.Enabled = Que
    End Sub

    Private Sub VerToolStripButton_Click(sender As Object, e As EventArgs) Handles VerToolStripButton.Click

        Try
            ' Tag 1 means open tickets are shown. Any other value, including an unset Tag, falls
            ' to the Else branch, which loads open tickets and sets Tag to 1. The next click then
            ' shows closed tickets.
            If VerToolStripButton.Tag = 1 Then
                Buscar("C"c)
                VerToolStripButton.Text = "Ver Nuevos"
                Me.CloseOpenCtrl(False)
                VerToolStripButton.Tag = 0
            Else
                Buscar("N"c)
                VerToolStripButton.Text = "Ver Cerrados"
                Me.CloseOpenCtrl(True)
                VerToolStripButton.Tag = 1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub FillByTextoToolStripButton_Click(sender As Object, e As EventArgs) Handles FillByTextoToolStripButton.Click
        Try
            ' Search results are treated like the closed view: the toggle is set so that its next
            ' click returns to open tickets, and editing stays locked until then.
            TicketDataGridView.DataSource = cls.FillByTickets(My.Settings.idUserActual, textoToolStripTextBox.Text)
            VerToolStripButton.Text = "Ver Nuevos"
            Me.CloseOpenCtrl(False)
            VerToolStripButton.Tag = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub TicketDataGridView_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles TicketDataGridView.CellFormatting
        ' Tickets created by the current user are painted LightGreen; other rows keep the grid's
        ' default colour.
        If TicketDataGridView.Rows(e.RowIndex).Cells(id_usuarioDataGridView.Name).Value = My.Settings.idUserActual Then

            TicketDataGridView.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen

        End If
    End Sub

    Private Sub VerDestinatariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerDestinatariosToolStripMenuItem.Click
        If TicketDataGridView.SelectedRows.Count > 0 Then
            Dim msg As String = ""
            Dim dt As DataTable = cls.FillByDestinatarios(TicketDataGridView.CurrentRow.Cells(id_ticketDataGridView.Name).Value)
            Dim x As Integer
            ' Builds a numbered list such as "1 - name" and "2 - name", one line per recipient; an
            ' empty table yields an empty tooltip.
            For Each dr As DataRow In dt.Rows
                x = x + 1
                msg = msg & (x & " - " & dr.Item("usuario") & vbCrLf)
            Next
            ToolTip1.ToolTipTitle = "Destinatarios"
            ' Shown over the form at offset (10, 100) for 4000 ms.
            ToolTip1.Show(msg, Me, 10, 100, 4000)
        End If
    End Sub


    Private Sub ReasignarDestinatariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReasignarDestinatariosToolStripMenuItem.Click
        If TicketDataGridView.SelectedRows.Count > 0 Then
            Dim FrmNewDest As New FrmNewDest
            ' The reassignment dialog gets only the current row's ticket id and is shown modally.
            FrmNewDest.IdTicket = TicketDataGridView.CurrentRow.Cells(id_ticketDataGridView.Name).Value
            FrmNewDest.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Handles both print buttons; comments are included only when the sender is the "con
    ''' comentarios" button.
    ''' </summary>
    Private Sub btnImprimirTicketsConComentarios_Click(sender As Object, e As EventArgs) Handles btnImprimirTicketsConComentarios.Click, btnImprimirTicketsSinComentarios.Click
        If TicketDataGridView.SelectedRows.Count > 0 Then
            Dim Lst As New List(Of Integer)
            ' Every selected row is printed, not just the current one.
            For Each FilaSeleccionada As DataGridViewRow In TicketDataGridView.SelectedRows
                Lst.Add(FilaSeleccionada.Cells(id_ticketDataGridView.Name).Value)
            Next
            Dim frmReport As New FrmReportesTelerik("")
            With frmReport
                .ReportViewer1.Report = ClsTicketsRpt.rptLstTicket(ticket.FillListIds(Lst, ClsLogicaTicket.getConn), sender.Name = btnImprimirTicketsConComentarios.Name)
                .ReportViewer1.RefreshReport()
                .Show()
                ' The left panel is collapsed so only the report viewer is visible.
                .SplitContainer1.Panel1Collapsed = True
            End With
        End If
    End Sub
    Private Sub ImprimirTicketsSeleccionadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirTicketsSeleccionadosToolStripMenuItem.Click
        If TicketDataGridView.SelectedRows.Count > 0 Then
            Dim stTickets As String = ""
            For Each FilaSeleccionada As DataGridViewRow In TicketDataGridView.SelectedRows
                ' Each id is followed by a comma, e.g. 4, 7 and 9 give "4,7,9,", and the trailing
                ' comma is removed next. The Count check above keeps the string from being empty.
                stTickets = stTickets & (FilaSeleccionada.Cells(id_ticketDataGridView.Name).Value & ",")
            Next
            stTickets = stTickets.Remove(stTickets.Length - 1, 1)
            'traigo el origen de datos
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' The report file is loaded from the rpts\Dataset2 folder under the application
            ' directory.
            rpt.Load(My.Application.Info.DirectoryPath & "\rpts\Dataset2\RptImpTicket.rpt")
            'enlazo el reporte con los tickets
            rpt.SetDataSource(cls(stTickets))
            Dim frmRpt As New FrmReportes
            frmRpt.CrystalReportViewer1.ReportSource = rpt
            ' Shown modally, owned by this form.
            frmRpt.ShowDialog(Me)
        End If
    End Sub


End Class
