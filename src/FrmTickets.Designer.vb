<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTickets
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TicketBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.FinalizarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoComentarioToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.VerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VerDestinatariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReasignarDestinatariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirTicketsSeleccionadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescripcionTextBox = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.FillByTextoToolStrip = New System.Windows.Forms.ToolStrip()
        Me.textoToolStripTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.FillByTextoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TicketDataGridView = New System.Windows.Forms.DataGridView()
        Me.fechahoraDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_ticketDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tituloDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.textoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estadoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_usuarioDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.usuarioDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReadOnlyDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComentPanel = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CerrarButton = New System.Windows.Forms.Button()
        Me.btnImprimirTicketsSeleccionadosNuevoReporte = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirTicketsConComentarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirTicketsSinComentarios = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.TicketBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TicketBindingNavigator.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FillByTextoToolStrip.SuspendLayout()
        CType(Me.TicketDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TicketBindingNavigator
        '
        Me.TicketBindingNavigator.AddNewItem = Nothing
        Me.TicketBindingNavigator.CountItem = Nothing
        Me.TicketBindingNavigator.DeleteItem = Nothing
        Me.TicketBindingNavigator.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TicketBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.FinalizarToolStripButton, Me.RefreshToolStripButton, Me.ToolStripSeparator1, Me.NuevoComentarioToolStripButton, Me.VerToolStripButton})
        Me.TicketBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.TicketBindingNavigator.MoveFirstItem = Nothing
        Me.TicketBindingNavigator.MoveLastItem = Nothing
        Me.TicketBindingNavigator.MoveNextItem = Nothing
        Me.TicketBindingNavigator.MovePreviousItem = Nothing
        Me.TicketBindingNavigator.Name = "TicketBindingNavigator"
        Me.TicketBindingNavigator.PositionItem = Nothing
        Me.TicketBindingNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.TicketBindingNavigator.Size = New System.Drawing.Size(1031, 28)
        Me.TicketBindingNavigator.TabIndex = 0
        Me.TicketBindingNavigator.Text = "BindingNavigator1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuevoToolStripButton.Image = My.Resources.Resources.add
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(145, 25)
        Me.NuevoToolStripButton.Text = "Nuevo Ticket"
        '
        'FinalizarToolStripButton
        '
        Me.FinalizarToolStripButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinalizarToolStripButton.Image = My.Resources.Resources.cross
        Me.FinalizarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FinalizarToolStripButton.Name = "FinalizarToolStripButton"
        Me.FinalizarToolStripButton.Size = New System.Drawing.Size(162, 25)
        Me.FinalizarToolStripButton.Text = "Finalizar Ticket"
        '
        'RefreshToolStripButton
        '
        Me.RefreshToolStripButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefreshToolStripButton.Image = My.Resources.Resources.arrow_refresh
        Me.RefreshToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshToolStripButton.Name = "RefreshToolStripButton"
        Me.RefreshToolStripButton.Size = New System.Drawing.Size(115, 25)
        Me.RefreshToolStripButton.Text = "Refrescar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'NuevoComentarioToolStripButton
        '
        Me.NuevoComentarioToolStripButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuevoComentarioToolStripButton.Image = My.Resources.Resources.comment_add
        Me.NuevoComentarioToolStripButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NuevoComentarioToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoComentarioToolStripButton.Name = "NuevoComentarioToolStripButton"
        Me.NuevoComentarioToolStripButton.Size = New System.Drawing.Size(193, 25)
        Me.NuevoComentarioToolStripButton.Text = "Nuevo Comentario"
        '
        'VerToolStripButton
        '
        Me.VerToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.VerToolStripButton.Image = My.Resources.Resources.eye
        Me.VerToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VerToolStripButton.Name = "VerToolStripButton"
        Me.VerToolStripButton.Size = New System.Drawing.Size(117, 25)
        Me.VerToolStripButton.Tag = "1"
        Me.VerToolStripButton.Text = "Ver Cerrados"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerDestinatariosToolStripMenuItem, Me.ReasignarDestinatariosToolStripMenuItem, Me.ImprimirTicketsSeleccionadosToolStripMenuItem, Me.btnImprimirTicketsSeleccionadosNuevoReporte})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(402, 136)
        '
        'VerDestinatariosToolStripMenuItem
        '
        Me.VerDestinatariosToolStripMenuItem.Image = My.Resources.Resources.eye
        Me.VerDestinatariosToolStripMenuItem.Name = "VerDestinatariosToolStripMenuItem"
        Me.VerDestinatariosToolStripMenuItem.Size = New System.Drawing.Size(401, 26)
        Me.VerDestinatariosToolStripMenuItem.Text = "Ver Destinatarios"
        '
        'ReasignarDestinatariosToolStripMenuItem
        '
        Me.ReasignarDestinatariosToolStripMenuItem.Image = My.Resources.Resources.arrow_refresh
        Me.ReasignarDestinatariosToolStripMenuItem.Name = "ReasignarDestinatariosToolStripMenuItem"
        Me.ReasignarDestinatariosToolStripMenuItem.Size = New System.Drawing.Size(401, 26)
        Me.ReasignarDestinatariosToolStripMenuItem.Text = "Modificar Destinatarios"
        '
        'ImprimirTicketsSeleccionadosToolStripMenuItem
        '
        Me.ImprimirTicketsSeleccionadosToolStripMenuItem.Image = My.Resources.Resources.printer
        Me.ImprimirTicketsSeleccionadosToolStripMenuItem.Name = "ImprimirTicketsSeleccionadosToolStripMenuItem"
        Me.ImprimirTicketsSeleccionadosToolStripMenuItem.Size = New System.Drawing.Size(401, 26)
        Me.ImprimirTicketsSeleccionadosToolStripMenuItem.Text = "Imprimir Tickets Seleccionados"
        '
        'DescripcionTextBox
        '
        Me.DescripcionTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DescripcionTextBox.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.DescripcionTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescripcionTextBox.Location = New System.Drawing.Point(8, 23)
        Me.DescripcionTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DescripcionTextBox.Multiline = True
        Me.DescripcionTextBox.Name = "DescripcionTextBox"
        Me.DescripcionTextBox.ReadOnly = True
        Me.DescripcionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.DescripcionTextBox.Size = New System.Drawing.Size(380, 292)
        Me.DescripcionTextBox.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(1, 2)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1045, 630)
        Me.Panel1.TabIndex = 10
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.FillByTextoToolStrip)
        Me.GroupBox3.Controls.Add(Me.TicketDataGridView)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 42)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(1032, 267)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tickets"
        '
        'FillByTextoToolStrip
        '
        Me.FillByTextoToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FillByTextoToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.textoToolStripTextBox, Me.FillByTextoToolStripButton})
        Me.FillByTextoToolStrip.Location = New System.Drawing.Point(4, 19)
        Me.FillByTextoToolStrip.Name = "FillByTextoToolStrip"
        Me.FillByTextoToolStrip.Size = New System.Drawing.Size(1024, 27)
        Me.FillByTextoToolStrip.TabIndex = 12
        Me.FillByTextoToolStrip.Text = "FillByTextoToolStrip"
        '
        'textoToolStripTextBox
        '
        Me.textoToolStripTextBox.Name = "textoToolStripTextBox"
        Me.textoToolStripTextBox.Size = New System.Drawing.Size(265, 27)
        '
        'FillByTextoToolStripButton
        '
        Me.FillByTextoToolStripButton.Image = My.Resources.Resources.magnifier
        Me.FillByTextoToolStripButton.Name = "FillByTextoToolStripButton"
        Me.FillByTextoToolStripButton.Size = New System.Drawing.Size(76, 24)
        Me.FillByTextoToolStripButton.Text = "Buscar"
        '
        'TicketDataGridView
        '
        Me.TicketDataGridView.AllowUserToAddRows = False
        Me.TicketDataGridView.AllowUserToDeleteRows = False
        Me.TicketDataGridView.AllowUserToOrderColumns = True
        Me.TicketDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TicketDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fechahoraDataGridView, Me.id_ticketDataGridView, Me.tituloDataGridView, Me.textoDataGridView, Me.estadoDataGridView, Me.id_usuarioDataGridView, Me.usuarioDataGridView, Me.ReadOnlyDataGridView})
        Me.TicketDataGridView.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TicketDataGridView.Location = New System.Drawing.Point(8, 54)
        Me.TicketDataGridView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TicketDataGridView.Name = "TicketDataGridView"
        Me.TicketDataGridView.ReadOnly = True
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TicketDataGridView.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.TicketDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TicketDataGridView.Size = New System.Drawing.Size(1016, 213)
        Me.TicketDataGridView.TabIndex = 0
        '
        'fechahoraDataGridView
        '
        Me.fechahoraDataGridView.DataPropertyName = "fechahora"
        DataGridViewCellStyle10.Format = "G"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.fechahoraDataGridView.DefaultCellStyle = DataGridViewCellStyle10
        Me.fechahoraDataGridView.HeaderText = "Fechahora"
        Me.fechahoraDataGridView.Name = "fechahoraDataGridView"
        Me.fechahoraDataGridView.ReadOnly = True
        Me.fechahoraDataGridView.Width = 170
        '
        'id_ticketDataGridView
        '
        Me.id_ticketDataGridView.DataPropertyName = "id_ticket"
        Me.id_ticketDataGridView.HeaderText = "Id_ticket"
        Me.id_ticketDataGridView.Name = "id_ticketDataGridView"
        Me.id_ticketDataGridView.ReadOnly = True
        Me.id_ticketDataGridView.Visible = False
        '
        'tituloDataGridView
        '
        Me.tituloDataGridView.DataPropertyName = "titulo"
        Me.tituloDataGridView.HeaderText = "Titulo"
        Me.tituloDataGridView.Name = "tituloDataGridView"
        Me.tituloDataGridView.ReadOnly = True
        Me.tituloDataGridView.Width = 320
        '
        'textoDataGridView
        '
        Me.textoDataGridView.DataPropertyName = "texto"
        Me.textoDataGridView.HeaderText = "Texto"
        Me.textoDataGridView.Name = "textoDataGridView"
        Me.textoDataGridView.ReadOnly = True
        Me.textoDataGridView.Visible = False
        Me.textoDataGridView.Width = 350
        '
        'estadoDataGridView
        '
        Me.estadoDataGridView.DataPropertyName = "estado"
        Me.estadoDataGridView.HeaderText = "Estado"
        Me.estadoDataGridView.Name = "estadoDataGridView"
        Me.estadoDataGridView.ReadOnly = True
        Me.estadoDataGridView.Visible = False
        '
        'id_usuarioDataGridView
        '
        Me.id_usuarioDataGridView.DataPropertyName = "id_usuario"
        Me.id_usuarioDataGridView.HeaderText = "Id_usuario"
        Me.id_usuarioDataGridView.Name = "id_usuarioDataGridView"
        Me.id_usuarioDataGridView.ReadOnly = True
        Me.id_usuarioDataGridView.Visible = False
        '
        'usuarioDataGridView
        '
        Me.usuarioDataGridView.DataPropertyName = "usuario"
        Me.usuarioDataGridView.HeaderText = "Origen"
        Me.usuarioDataGridView.Name = "usuarioDataGridView"
        Me.usuarioDataGridView.ReadOnly = True
        Me.usuarioDataGridView.Width = 200
        '
        'ReadOnlyDataGridView
        '
        Me.ReadOnlyDataGridView.DataPropertyName = "readonly"
        Me.ReadOnlyDataGridView.HeaderText = "ReadOnly"
        Me.ReadOnlyDataGridView.Name = "ReadOnlyDataGridView"
        Me.ReadOnlyDataGridView.ReadOnly = True
        Me.ReadOnlyDataGridView.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.DescripcionTextBox)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 295)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(397, 324)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Descripción"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ComentPanel)
        Me.GroupBox1.Location = New System.Drawing.Point(420, 295)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(608, 324)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Comentarios"
        '
        'ComentPanel
        '
        Me.ComentPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComentPanel.BackColor = System.Drawing.Color.AliceBlue
        Me.ComentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ComentPanel.ForeColor = System.Drawing.Color.Black
        Me.ComentPanel.Location = New System.Drawing.Point(9, 25)
        Me.ComentPanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComentPanel.Name = "ComentPanel"
        Me.ComentPanel.Size = New System.Drawing.Size(590, 291)
        Me.ComentPanel.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TicketBindingNavigator)
        Me.Panel2.Location = New System.Drawing.Point(13, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1031, 31)
        Me.Panel2.TabIndex = 15
        '
        'CerrarButton
        '
        Me.CerrarButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CerrarButton.Location = New System.Drawing.Point(936, 640)
        Me.CerrarButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CerrarButton.Name = "CerrarButton"
        Me.CerrarButton.Size = New System.Drawing.Size(100, 28)
        Me.CerrarButton.TabIndex = 11
        Me.CerrarButton.Text = "Cerrar"
        Me.CerrarButton.UseVisualStyleBackColor = True
        '
        'btnImprimirTicketsSeleccionadosNuevoReporte
        '
        Me.btnImprimirTicketsSeleccionadosNuevoReporte.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImprimirTicketsConComentarios, Me.btnImprimirTicketsSinComentarios})
        Me.btnImprimirTicketsSeleccionadosNuevoReporte.Name = "btnImprimirTicketsSeleccionadosNuevoReporte"
        Me.btnImprimirTicketsSeleccionadosNuevoReporte.Size = New System.Drawing.Size(401, 26)
        Me.btnImprimirTicketsSeleccionadosNuevoReporte.Text = "Imprimir Tickets Seleccionados - Nuevo Reporte"
        '
        'btnImprimirTicketsConComentarios
        '
        Me.btnImprimirTicketsConComentarios.Name = "btnImprimirTicketsConComentarios"
        Me.btnImprimirTicketsConComentarios.Size = New System.Drawing.Size(198, 26)
        Me.btnImprimirTicketsConComentarios.Text = "Con Comentarios"
        '
        'btnImprimirTicketsSinComentarios
        '
        Me.btnImprimirTicketsSinComentarios.Name = "btnImprimirTicketsSinComentarios"
        Me.btnImprimirTicketsSinComentarios.Size = New System.Drawing.Size(198, 26)
        Me.btnImprimirTicketsSinComentarios.Text = "Sin Comentarios"
        '
        'FrmTickets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1052, 683)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CerrarButton)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(1067, 719)
        Me.Name = "FrmTickets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Tickets"
        CType(Me.TicketBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TicketBindingNavigator.ResumeLayout(False)
        Me.TicketBindingNavigator.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.FillByTextoToolStrip.ResumeLayout(False)
        Me.FillByTextoToolStrip.PerformLayout()
        CType(Me.TicketDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TicketBindingNavigator As BindingNavigator
    Friend WithEvents DescripcionTextBox As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ComentPanel As Panel
    Friend WithEvents NuevoToolStripButton As ToolStripButton
    Friend WithEvents RefreshToolStripButton As ToolStripButton
    Friend WithEvents FinalizarToolStripButton As ToolStripButton
    Friend WithEvents NuevoComentarioToolStripButton As ToolStripButton
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CerrarButton As Button
    Friend WithEvents VerToolStripButton As ToolStripButton
    Friend WithEvents FillByTextoToolStrip As ToolStrip
    Friend WithEvents FillByTextoToolStripButton As ToolStripButton
    Friend WithEvents textoToolStripTextBox As ToolStripTextBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents VerDestinatariosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReasignarDestinatariosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImprimirTicketsSeleccionadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TicketDataGridView As DataGridView
    Friend WithEvents fechahoraDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents id_ticketDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents tituloDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents textoDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents estadoDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents id_usuarioDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents usuarioDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents ReadOnlyDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents btnImprimirTicketsSeleccionadosNuevoReporte As ToolStripMenuItem
    Friend WithEvents btnImprimirTicketsConComentarios As ToolStripMenuItem
    Friend WithEvents btnImprimirTicketsSinComentarios As ToolStripMenuItem
End Class
