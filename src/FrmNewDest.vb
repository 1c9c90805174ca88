''' <summary>
''' A dialog for choosing which users of a branch are linked to a ticket. On load it binds the
''' branch combo and fetches the users for the ticket once into DtUsr. Each branch change filters
''' DtUsr into the checked list. A tri-state select-all box both mirrors and drives the list's
''' checks. Saving sends the checked user names to newTicketUser inside a transaction begun by
''' IniciarTrn, then commits and returns OK, or rolls back and shows the error.
''' </summary>
Public Class FrmNewDest
    Public IdTicket As Integer
    Public DtUsr As New DataTable
    Dim Cls As New ClsLogicaTicket
    Private Sub FrmNewDest_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With SucursalComboBox
            .DisplayMember = "sucursal"
            .ValueMember = "id_suc"
            .DataSource = Cls.FillBySucursales()
        End With
        ' IdTicket must be set by the caller before the form loads, because DtUsr is fetched only
        ' here and is later just re-filtered by branch.
        DtUsr = Cls.FillByUsuariosANDT(IdTicket)
        Me.CargarUsuarios(SucursalComboBox.SelectedValue)
    End Sub
    Private Sub CargarUsuarios(idSuc As Integer)
        NyaCheckedListBox.Items.Clear()
        For Each dr As DataRow In DtUsr.Rows
            ' Only rows of the given branch are listed, and a row with a non-null id_ticket starts
            ' checked.
            If dr("id_suc") = idSuc Then
                If Not dr("id_ticket") Is DBNull.Value Then
                    NyaCheckedListBox.Items.Add(dr("usuario"), True)
                Else
                    NyaCheckedListBox.Items.Add(dr("usuario"), False)
                End If
            End If
        Next
        ' Syncs the select-all box after each rebuild; a branch with no users gives 0 = 0 and so
        ' shows Checked.
        VerificarEstadoChk()
    End Sub

    Private Sub SucursalComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SucursalComboBox.SelectedIndexChanged
        Try
            CargarUsuarios(SucursalComboBox.SelectedValue)
        Catch ex As Exception
            ' If SelectedValue cannot be used as a branch id, the list falls back to branch id 1.
            CargarUsuarios(1)
        End Try

    End Sub

    Private Sub FrmNewDest_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub


    Private Sub CancelarButton_Click(sender As Object, e As EventArgs) Handles CancelarButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GuardarButton_Click(sender As Object, e As EventArgs) Handles GuardarButton.Click
        Dim lista As ArrayList
        If Me.ValidateChildren() Then
            Cls.IniciarTrn()
            Try
                lista = New ArrayList()
                ' Items were added from the usuario column, so this loop relies on those values
                ' being strings.
                For Each x As String In NyaCheckedListBox.CheckedItems
                    lista.Add(x)
                Next
                Cls.newTicketUser(Me.IdTicket, lista, SucursalComboBox.SelectedValue)
                ' Commit runs only after newTicketUser returns; any exception leads to Rollback,
                ' and the dialog stays open for another try.
                Cls.getTrn.Commit()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                Cls.getTrn.Rollback()
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Also wired to MouseUp and KeyUp, so the select-all state is refreshed after a click or key
    ''' toggles an item.
    ''' </summary>
    Private Sub NyaCheckedListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NyaCheckedListBox.SelectedIndexChanged, NyaCheckedListBox.MouseUp, NyaCheckedListBox.KeyUp
        VerificarEstadoChk()
    End Sub
    Private Sub VerificarEstadoChk()
        If NyaCheckedListBox.CheckedItems.Count = NyaCheckedListBox.Items.Count Then
            SelectAllCheckBox.CheckState = CheckState.Checked
        ElseIf NyaCheckedListBox.CheckedItems.Count = 0 Then
            SelectAllCheckBox.CheckState = CheckState.Unchecked
        Else
            SelectAllCheckBox.CheckState = CheckState.Indeterminate
        End If
    End Sub

    ''' <summary>
    ''' Indeterminate changes no items, so VerificarEstadoChk setting it leaves the list alone. Its
    ''' Checked or Unchecked only re-applies the state the items already have.
    ''' </summary>
    Private Sub SelectAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SelectAllCheckBox.CheckedChanged
        If SelectAllCheckBox.CheckState = CheckState.Checked Then
            For i As Int16 = 0 To NyaCheckedListBox.Items.Count - 1
                NyaCheckedListBox.SetItemChecked(i, True)
            Next
        ElseIf SelectAllCheckBox.CheckState = CheckState.Unchecked Then
            For i As Int16 = 0 To NyaCheckedListBox.Items.Count - 1
                NyaCheckedListBox.SetItemChecked(i, False)
            Next
        End If
    End Sub
End Class
