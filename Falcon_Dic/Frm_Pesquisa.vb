''' <summary>
''' Lists the id, code and description of a table's rows; the text typed in the filter keeps only
''' the rows that hold it. Double-click, Enter or Selecionar picks the selected row, at first the
''' first one listed.
''' </summary>
Public Class Frm_Pesquisa
    Inherits Form

    ''' <summary>
    ''' The filter box gets focus first, so typing on opening filters at once.
    ''' </summary>
    Friend WithEvents txt_Filtro As New TextBox With {.Dock = DockStyle.Top, .TabIndex = 0}
    Friend WithEvents lvw_Registros As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .TabIndex = 1,
                                                          .MultiSelect = False, .HideSelection = False}
    Friend WithEvents btn_Selecionar As New Button With {.Dock = DockStyle.Bottom, .Text = "&Selecionar"}
    ''' <summary>
    ''' Every row read at construction. The filter rebuilds the list view from these same items, so
    ''' rows hidden by one filter come back when the text is shortened.
    ''' </summary>
    Dim ilstRegistros As New List(Of ListViewItem)

    Public Property Id_Selecionado As Double

    Public Sub New(pSchema As String, pTabela As String)
        Dim lrecDados As New ADODB.Recordset

        lvw_Registros.Columns.Add("Código", 80)
        lvw_Registros.Columns.Add("Cód. DDA", 80)
        lvw_Registros.Columns.Add("Descrição", 360)
        ' lvw_Registros goes in first so it docks last. Its Fill then takes only the room that the
        ' filter box and the button leave.
        Me.Controls.AddRange({lvw_Registros, txt_Filtro, btn_Selecionar})
        ' Enter in the filter box presses Selecionar, which picks the row selected by the filter:
        ' at first the first one listed.
        Me.AcceptButton = btn_Selecionar
        Me.ClientSize = New Size(540, 360)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Localizar"

        ' Rows come sorted by id. A refused query shows its error and leaves the list empty.
        If (Clas_MySQL.Query_Consult("SELECT `id`, `id_aneel`, `descricao` FROM " + pSchema + "." + pTabela + " ORDER BY `id`", lrecDados, True, True)) Then
            While Not lrecDados.EOF
                ' The & "" turns a NULL column into an empty text, so every item has three
                ' subitems.
                ilstRegistros.Add(New ListViewItem({lrecDados.Fields("id").Value & "", lrecDados.Fields("id_aneel").Value & "",
                                                    lrecDados.Fields("descricao").Value & ""}))
                lrecDados.MoveNext()
            End While
        End If
        ' Nothing has changed the filter yet, so the event hasn't fired. Calling the handler lists
        ' all the rows and selects the first.
        txt_Filtro_TextChanged(txt_Filtro, EventArgs.Empty)
    End Sub

    Private Sub txt_Filtro_TextChanged(sender As Object, e As EventArgs) Handles txt_Filtro.TextChanged
        ' Clearing detaches the items, so the same instances can be added again below.
        lvw_Registros.Items.Clear()
        For Each loRegistro In ilstRegistros
            ' SubItems(0) is the item's own text, so the id column is searched too. An empty
            ' filter matches every row, since IndexOf("") is 0. Example: "ba" keeps a row
            ' described as "Bahia".
            If (loRegistro.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text.IndexOf(txt_Filtro.Text, StringComparison.CurrentCultureIgnoreCase) >= 0)) Then
                lvw_Registros.Items.Add(loRegistro)
            End If
        Next
        ' The first row listed is selected, so Enter picks it.
        If (lvw_Registros.Items.Count > 0) Then lvw_Registros.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' ItemActivate covers a double-click or Enter on the list. With nothing selected the dialog
    ''' stays open.
    ''' </summary>
    Private Sub Selecionar(sender As Object, e As EventArgs) Handles btn_Selecionar.Click, lvw_Registros.ItemActivate
        If (lvw_Registros.SelectedItems.Count > 0) Then
            ' The first column holds the id, parsed in the current culture.
            Id_Selecionado = Convert.ToDouble(lvw_Registros.SelectedItems(0).Text)
            ' Setting DialogResult closes the modal dialog, and ShowDialog returns OK to the
            ' caller.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
