<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNewTicket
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
        Dim TituloLabel1 As System.Windows.Forms.Label
        Dim TextoLabel As System.Windows.Forms.Label
        Dim NyaLabel As System.Windows.Forms.Label
        Dim SucursalLabel As System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CancelarButton = New System.Windows.Forms.Button()
        Me.GuardarButton = New System.Windows.Forms.Button()
        Me.ReadOnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.SucursalComboBox = New System.Windows.Forms.ComboBox()
        Me.NyaCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.TituloTextBox = New System.Windows.Forms.TextBox()
        Me.TextoTextBox = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMSDestinatarios = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        TituloLabel1 = New System.Windows.Forms.Label()
        TextoLabel = New System.Windows.Forms.Label()
        NyaLabel = New System.Windows.Forms.Label()
        SucursalLabel = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSDestinatarios.SuspendLayout()
        Me.SuspendLayout()
        '
        'TituloLabel1
        '
        TituloLabel1.AutoSize = True
        TituloLabel1.Location = New System.Drawing.Point(14, 12)
        TituloLabel1.Name = "TituloLabel"
        TituloLabel1.Size = New System.Drawing.Size(43, 13)
        TituloLabel1.TabIndex = 2
        TituloLabel1.Text = "Asunto:"
        '
        'TextoLabel
        '
        TextoLabel.AutoSize = True
        TextoLabel.Location = New System.Drawing.Point(14, 38)
        TextoLabel.Name = "TextoLabel"
        TextoLabel.Size = New System.Drawing.Size(66, 13)
        TextoLabel.TabIndex = 6
        TextoLabel.Text = "Descripcion:"
        '
        'NyaLabel
        '
        NyaLabel.AutoSize = True
        NyaLabel.Location = New System.Drawing.Point(10, 215)
        NyaLabel.Name = "NyaLabel"
        NyaLabel.Size = New System.Drawing.Size(68, 13)
        NyaLabel.TabIndex = 7
        NyaLabel.Text = "Destinatarios"
        '
        'SucursalLabel
        '
        SucursalLabel.AutoSize = True
        SucursalLabel.Location = New System.Drawing.Point(10, 188)
        SucursalLabel.Name = "SucursalLabel"
        SucursalLabel.Size = New System.Drawing.Size(51, 13)
        SucursalLabel.TabIndex = 8
        SucursalLabel.Text = "Sucursal:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CancelarButton)
        Me.Panel3.Controls.Add(Me.GuardarButton)
        Me.Panel3.Controls.Add(Me.ReadOnlyCheckBox)
        Me.Panel3.Controls.Add(SucursalLabel)
        Me.Panel3.Controls.Add(Me.SucursalComboBox)
        Me.Panel3.Controls.Add(NyaLabel)
        Me.Panel3.Controls.Add(Me.NyaCheckedListBox)
        Me.Panel3.Controls.Add(TituloLabel1)
        Me.Panel3.Controls.Add(Me.TituloTextBox)
        Me.Panel3.Controls.Add(TextoLabel)
        Me.Panel3.Controls.Add(Me.TextoTextBox)
        Me.Panel3.Location = New System.Drawing.Point(2, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(359, 388)
        Me.Panel3.TabIndex = 0
        '
        'CancelarButton
        '
        Me.CancelarButton.Image = My.Resources.Resources.cross
        Me.CancelarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CancelarButton.Location = New System.Drawing.Point(269, 355)
        Me.CancelarButton.Name = "CancelarButton"
        Me.CancelarButton.Size = New System.Drawing.Size(79, 25)
        Me.CancelarButton.TabIndex = 11
        Me.CancelarButton.Text = "&Cancelar"
        Me.CancelarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelarButton.UseVisualStyleBackColor = True
        '
        'GuardarButton
        '
        Me.GuardarButton.Image = My.Resources.Resources.disk
        Me.GuardarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GuardarButton.Location = New System.Drawing.Point(175, 355)
        Me.GuardarButton.Name = "GuardarButton"
        Me.GuardarButton.Size = New System.Drawing.Size(79, 25)
        Me.GuardarButton.TabIndex = 1
        Me.GuardarButton.Text = "&Guardar"
        Me.GuardarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GuardarButton.UseVisualStyleBackColor = True
        '
        'ReadOnlyCheckBox
        '
        Me.ReadOnlyCheckBox.AutoSize = True
        Me.ReadOnlyCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadOnlyCheckBox.Location = New System.Drawing.Point(92, 300)
        Me.ReadOnlyCheckBox.Name = "ReadOnlyCheckBox"
        Me.ReadOnlyCheckBox.Size = New System.Drawing.Size(162, 17)
        Me.ReadOnlyCheckBox.TabIndex = 10
        Me.ReadOnlyCheckBox.Text = "Solo yo podre finalizarlo"
        Me.ReadOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'SucursalComboBox
        '
        Me.SucursalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SucursalComboBox.FormattingEnabled = True
        Me.SucursalComboBox.Location = New System.Drawing.Point(92, 185)
        Me.SucursalComboBox.Name = "SucursalComboBox"
        Me.SucursalComboBox.Size = New System.Drawing.Size(256, 21)
        Me.SucursalComboBox.TabIndex = 9
        '
        'NyaCheckedListBox
        '
        Me.NyaCheckedListBox.ContextMenuStrip = Me.CMSDestinatarios
        Me.NyaCheckedListBox.FormattingEnabled = True
        Me.NyaCheckedListBox.Location = New System.Drawing.Point(92, 215)
        Me.NyaCheckedListBox.Name = "NyaCheckedListBox"
        Me.NyaCheckedListBox.Size = New System.Drawing.Size(256, 79)
        Me.NyaCheckedListBox.TabIndex = 8
        '
        'TituloTextBox
        '
        Me.TituloTextBox.Location = New System.Drawing.Point(92, 9)
        Me.TituloTextBox.Name = "TituloTextBox"
        Me.TituloTextBox.Size = New System.Drawing.Size(256, 20)
        Me.TituloTextBox.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TituloTextBox, "Pedido de ANULACION" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pedido de CERTIFICACION")
        '
        'TextoTextBox
        '
        Me.TextoTextBox.Location = New System.Drawing.Point(92, 35)
        Me.TextoTextBox.Multiline = True
        Me.TextoTextBox.Name = "TextoTextBox"
        Me.TextoTextBox.Size = New System.Drawing.Size(256, 144)
        Me.TextoTextBox.TabIndex = 7
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CMSDestinatarios
        '
        Me.CMSDestinatarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodoToolStripMenuItem})
        Me.CMSDestinatarios.Name = "CMSDestinatarios"
        Me.CMSDestinatarios.Size = New System.Drawing.Size(166, 48)
        '
        'SeleccionarTodoToolStripMenuItem
        '
        Me.SeleccionarTodoToolStripMenuItem.Name = "SeleccionarTodoToolStripMenuItem"
        Me.SeleccionarTodoToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.SeleccionarTodoToolStripMenuItem.Text = "Seleccionar Todo"
        '
        'FrmNewTicket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(369, 407)
        Me.Controls.Add(Me.Panel3)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(385, 445)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(385, 445)
        Me.Name = "FrmNewTicket"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuevo Ticket"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSDestinatarios.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As Panel
    Friend WithEvents TituloTextBox As TextBox
    Friend WithEvents TextoTextBox As TextBox
    Friend WithEvents NyaCheckedListBox As CheckedListBox
    Friend WithEvents SucursalComboBox As ComboBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ReadOnlyCheckBox As CheckBox
    Friend WithEvents GuardarButton As Button
    Friend WithEvents CancelarButton As Button
    Friend WithEvents CMSDestinatarios As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeleccionarTodoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
