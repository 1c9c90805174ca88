' Creates a ticket from this dialog: the user picks a branch, which reloads the recipient
' checklist with that branch's users, then enters a subject and detail and checks recipients. The
' Validating handlers on subject, detail and recipients show ErrorProvider messages, and the save
' button checks them all through ValidateChildren. Saving runs between Cls.IniciarTrn and a
' commit, so the ticket and its recipient links are kept or discarded together.
Imports System.ComponentModel

Public Class FrmNewTicket
    ''' <summary>
    ''' Shared by the load, user-loading and save handlers; the save handler reaches its transaction
    ''' through getTrn.
    ''' </summary>
    Dim Cls As New ClsLogicaTicket

    Private Sub FrmNewTicket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With SucursalComboBox
            .DisplayMember = "sucursal"
            .ValueMember = "id_suc"
            ' Assigning DataSource can raise SelectedIndexChanged, which fills the recipient list
            ' for the selected branch.
            .DataSource = Cls.FillBySucursales
        End With

    End Sub

    Private Sub CargarUsuarios(idSuc As Integer)
        Dim dt As DataTable = Cls.FillByUsuarios(idSuc)
        ' Clearing first makes a branch change replace the list instead of appending, and each
        ' user starts unchecked.
        NyaCheckedListBox.Items.Clear()
        For Each row As DataRow In dt.Rows
            NyaCheckedListBox.Items.Add(row.Item("usuario"), False)

        Next
    End Sub

    Private Sub SucursalComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SucursalComboBox.SelectedIndexChanged
        Try
            CargarUsuarios(SucursalComboBox.SelectedValue)
        Catch ex As Exception
            ' If converting SelectedValue to Integer or loading users throws, users of branch id 1
            ' are loaded instead.
            CargarUsuarios(1)
        End Try

    End Sub

    Private Sub TituloTextBox_Validating(sender As Object, e As CancelEventArgs) Handles TituloTextBox.Validating
        If TituloTextBox.Text.Length = 0 Then
            ErrorProvider1.SetError(TituloTextBox, "Ingrese el asunto")
            ' Cancelling keeps focus in the box until text is entered; the Else branch clears any
            ' earlier error icon.
            e.Cancel = True
        Else
            ErrorProvider1.SetError(TituloTextBox, Nothing)
        End If
    End Sub

    Private Sub TextoTextBox_Validating(sender As Object, e As CancelEventArgs) Handles TextoTextBox.Validating
        If TextoTextBox.Text.Length = 0 Then
            ErrorProvider1.SetError(TextoTextBox, "Ingrese el detalle")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(TextoTextBox, Nothing)
        End If
    End Sub

    Private Sub NyaCheckedListBox_Validating(sender As Object, e As CancelEventArgs) Handles NyaCheckedListBox.Validating
        If NyaCheckedListBox.CheckedItems.Count = 0 Then
            ErrorProvider1.SetError(NyaCheckedListBox, "Seleccione por lo menos 1 destinatario")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(NyaCheckedListBox, Nothing)
        End If
    End Sub

    Private Sub FrmNewTicket_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub GuardarButton_Click(sender As Object, e As EventArgs) Handles GuardarButton.Click
        ' Returns False when any Validating handler cancels, so nothing is saved.
        If Me.ValidateChildren Then
            Cls.IniciarTrn()
            Try
                Dim idTicket As Integer = Cls.newTicket(TituloTextBox.Text, TextoTextBox.Text, My.Settings.idUserActual, ReadOnlyCheckBox.Checked)
                Dim arrCkDest As New ArrayList
                ' Items are the "usuario" values added by CargarUsuarios.
                For Each o As String In NyaCheckedListBox.CheckedItems
                    arrCkDest.Add(o)
                Next
                Cls.newTicketUser(idTicket, arrCkDest, SucursalComboBox.SelectedValue)

                ' Reached only after both calls succeed; DialogResult OK tells the caller a ticket
                ' was saved.
                Cls.getTrn.Commit()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                ' Undoes the ticket if linking recipients failed, and the form stays open so the
                ' user can retry.
                Cls.getTrn.Rollback()
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub

    Private Sub CancelarButton_Click(sender As Object, e As EventArgs) Handles CancelarButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SeleccionarTodoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeleccionarTodoToolStripMenuItem.Click
        Dim i As Int16
        For i = 0 To NyaCheckedListBox.Items.Count - 1 Step 1
            NyaCheckedListBox.SetItemChecked(i, True)
        Next
    End Sub
End Class
