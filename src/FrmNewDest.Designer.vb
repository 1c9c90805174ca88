<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNewDest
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
        Dim NyaLabel As System.Windows.Forms.Label
        Dim SucursalLabel As System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NyaCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.SucursalComboBox = New System.Windows.Forms.ComboBox()
        Me.GuardarButton = New System.Windows.Forms.Button()
        Me.CancelarButton = New System.Windows.Forms.Button()
        Me.SelectAllCheckBox = New System.Windows.Forms.CheckBox()
        NyaLabel = New System.Windows.Forms.Label()
        SucursalLabel = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NyaLabel
        '
        NyaLabel.AutoSize = True
        NyaLabel.Location = New System.Drawing.Point(15, 41)
        NyaLabel.Name = "NyaLabel"
        NyaLabel.Size = New System.Drawing.Size(68, 13)
        NyaLabel.TabIndex = 7
        NyaLabel.Text = "Destinatarios"
        '
        'SucursalLabel
        '
        SucursalLabel.AutoSize = True
        SucursalLabel.Location = New System.Drawing.Point(15, 19)
        SucursalLabel.Name = "SucursalLabel"
        SucursalLabel.Size = New System.Drawing.Size(51, 13)
        SucursalLabel.TabIndex = 8
        SucursalLabel.Text = "Sucursal:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'NyaCheckedListBox
        '
        Me.NyaCheckedListBox.FormattingEnabled = True
        Me.NyaCheckedListBox.Location = New System.Drawing.Point(93, 41)
        Me.NyaCheckedListBox.Name = "NyaCheckedListBox"
        Me.NyaCheckedListBox.Size = New System.Drawing.Size(256, 124)
        Me.NyaCheckedListBox.TabIndex = 8
        '
        'SucursalComboBox
        '
        Me.SucursalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SucursalComboBox.FormattingEnabled = True
        Me.SucursalComboBox.Location = New System.Drawing.Point(93, 11)
        Me.SucursalComboBox.Name = "SucursalComboBox"
        Me.SucursalComboBox.Size = New System.Drawing.Size(256, 21)
        Me.SucursalComboBox.TabIndex = 9
        '
        'GuardarButton
        '
        Me.GuardarButton.Image = My.Resources.Resources.disk
        Me.GuardarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GuardarButton.Location = New System.Drawing.Point(174, 181)
        Me.GuardarButton.Name = "GuardarButton"
        Me.GuardarButton.Size = New System.Drawing.Size(79, 25)
        Me.GuardarButton.TabIndex = 12
        Me.GuardarButton.Text = "&Guardar"
        Me.GuardarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GuardarButton.UseVisualStyleBackColor = True
        '
        'CancelarButton
        '
        Me.CancelarButton.Image = My.Resources.Resources.cross
        Me.CancelarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CancelarButton.Location = New System.Drawing.Point(268, 181)
        Me.CancelarButton.Name = "CancelarButton"
        Me.CancelarButton.Size = New System.Drawing.Size(79, 25)
        Me.CancelarButton.TabIndex = 13
        Me.CancelarButton.Text = "&Cancelar"
        Me.CancelarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelarButton.UseVisualStyleBackColor = True
        '
        'SelectAllCheckBox
        '
        Me.SelectAllCheckBox.AutoSize = True
        Me.SelectAllCheckBox.Checked = True
        Me.SelectAllCheckBox.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.SelectAllCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAllCheckBox.Location = New System.Drawing.Point(12, 186)
        Me.SelectAllCheckBox.Name = "SelectAllCheckBox"
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(128, 17)
        Me.SelectAllCheckBox.TabIndex = 14
        Me.SelectAllCheckBox.Text = "Seleccionar todos"
        Me.SelectAllCheckBox.UseVisualStyleBackColor = True
        '
        'FrmNewDest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(359, 223)
        Me.Controls.Add(Me.SelectAllCheckBox)
        Me.Controls.Add(Me.CancelarButton)
        Me.Controls.Add(Me.GuardarButton)
        Me.Controls.Add(Me.NyaCheckedListBox)
        Me.Controls.Add(SucursalLabel)
        Me.Controls.Add(NyaLabel)
        Me.Controls.Add(Me.SucursalComboBox)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(375, 261)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(375, 261)
        Me.Name = "FrmNewDest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Destinatarios"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CancelarButton As Button
    Friend WithEvents GuardarButton As Button
    Friend WithEvents NyaCheckedListBox As CheckedListBox
    Friend WithEvents SucursalComboBox As ComboBox
    Friend WithEvents SelectAllCheckBox As CheckBox
End Class
