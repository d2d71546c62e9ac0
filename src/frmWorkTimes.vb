' The form shows projects, departments or employees, picked by type, with their stored work start
' time, allowed lateness and recipients, and lets the user edit them in a grid, bulk-apply values,
' save and delete. Choosing a type in the combo box loads dtObjects through initObjects, after
' first offering to save edited rows. PrevObjectType holds the type the current table was loaded
' for, and saving writes rows under that type. A search sets a row filter on the table's default
' view, which saving, the bulk edit and the type change each work around.
Imports DBStorage
Imports MySql.Data.MySqlClient

Public Class frmWorkTimes
    Dim dtObjects As New DataTable("ObjectsList")
    Dim dtTypes As New DataTable("ObjectTypes")
    ''' <summary>
    ''' It starts empty, so the first selected type always differs from it and causes the first
    ''' load.
    ''' </summary>
    Dim PrevObjectType = ""
    Private Sub frmWorkTimes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitTypes()
        ' The grid is filled by the value-changed handler once the selected type differs from
        ' PrevObjectType.
        cmbObjectsType.SelectedIndex = 0
        dtpStartWork.Value = DateTimePicker.MinimumDateTime
        dtpLateTime.Value = DateTimePicker.MinimumDateTime
        ' Unchecked pickers make the bulk edit leave start time and lateness alone until the user
        ' ticks them.
        dtpStartWork.Checked = False
        dtpLateTime.Checked = False
    End Sub
    Private Sub InitTypes()
        ' Id is a single Char, matching the one-character type codes stored in
        ' darbo_pradzia.objekto_tipas and passed to initObjects.
        dtTypes.Columns.Add("Id", GetType(Char))
        dtTypes.Columns.Add("Name", GetType(String))

        Dim row As DataRow = dtTypes.NewRow()
        ' DataTable column lookup ignores case here, so "id" and "name" reach the Id and Name
        ' columns.
        row("id") = "1"
        row("name") = "Projektai"
        dtTypes.Rows.Add(row)

        row = dtTypes.NewRow()
        row("id") = "2"
        row("name") = "Padaliniai"
        dtTypes.Rows.Add(row)

        row = dtTypes.NewRow()
        row("id") = "3"
        row("name") = "Darbuotojai"
        dtTypes.Rows.Add(row)

        cmbObjectsType.DataSource = dtTypes.DefaultView

    End Sub
    ''' <summary>
    ''' The query is built from per-type fragments: a name expression, a from clause, a qualified id
    ''' for the join and a bare id for the select. The defaults are the project ones, so "1" and any
    ''' unlisted type use them. For example, "3" selects darid as objekto_id and concat(d_pav,'
    ''' ',d_var) as ObjectName from dar, keeping only rows whose del_date is null.
    ''' </summary>
    Private Sub initObjects(ObjectType As Char)
        Dim ObjectNameText = "proj_pavad"
        Dim FromText = "uz_proj"
        Dim ObjectIDText = "uz_proj.proj_id"
        Dim ObjectIDInnerTextWorkTimes = "proj_id"
        Dim ObjectNames As List(Of String) = New List(Of String)
        Dim groupRestriction = ""
        Select Case ObjectType
            Case "1"

            Case "2"
                ObjectNameText = "pnam"
                FromText = "pad inner join pad_zodynas on pad_zodynas.padzid = pad.paid_v and pad.del_date is null "
                ObjectIDText = "pad.paid"
                ObjectIDInnerTextWorkTimes = "paid"

            Case "3"
                ObjectNameText = "concat(d_pav,' ',d_var)"
                FromText = "dar"
                ObjectIDText = "dar.darid"
                ObjectIDInnerTextWorkTimes = "darid"
                groupRestriction = " and dar.del_date is null "
        End Select

        ' A left join keeps objects with no stored times, and the ifnull calls below show them as
        ' '00:00', '00:00' and 'N/A'.
        Dim innerText = String.Format(" left join darbo_pradzia on darbo_pradzia.objekto_tipas = '{0}' and darbo_pradzia.objekto_id = {1}", ObjectType, ObjectIDText)
        ' The placeholders are {0} name, {1} from clause, {2} join, {3} id and {4} extra
        ' restriction. Rows with an empty name are dropped.
        dtObjects = ReadData(String.Format("select {3} as objekto_id,{0} as ObjectName, ifnull(TIME_FORMAT(pradzia, '%H:%i'),'00:00') as pradzia, 
                                         ifnull(TIME_FORMAT(leistinas_velavimas, '%H:%i'),'00:00') as leistinas_velavimas, ifnull(gavejai,'N/A') as gavejai 
                                         from {1} 
                                         {2}                                
                                         where {0} <> '' {4} order by {0}", ObjectNameText, FromText, innerText, ObjectIDInnerTextWorkTimes, groupRestriction), "Result")
        ObjectNames.Add("ObjectName")
        CorrectData(dtObjects, ObjectNames, False, True)
        ' Binding the default view lets later RowFilter and RowStateFilter changes show directly
        ' in the grid.
        dgvObjects.DataSource = dtObjects.DefaultView

    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        ' A toolbar click leaves the grid in its cell and row edit, so both are ended first.
        dgvObjects.EndEdit()
        BindingContext(dgvObjects.DataSource).EndCurrentEdit()
        ' Only edited rows are in the view now, also those that a search hides, so the loop writes
        ' just those.
        Dim SearchFilter As String = dtObjects.DefaultView.RowFilter
        dtObjects.DefaultView.RowFilter = ""
        dtObjects.DefaultView.RowStateFilter = DataViewRowState.ModifiedCurrent
        For i = 0 To dtObjects.DefaultView.Count - 1
            ' Each edited row's stored record is looked up to choose between insert and update.
            ' PrevObjectType is used, not the combo box, because during a type change the combo
            ' already shows the new type while the table still holds the old one.
            Dim stored As DataTable = ReadData(String.Format("select * from darbo_pradzia where objekto_tipas = '{0}' and objekto_id = '{1}' ",
                                  PrevObjectType,
                                  dtObjects.DefaultView(i).Row("objekto_id")), "Result")
            Dim sql As String
            If stored.Rows.Count = 0 Then
                ' "N/A", shown when no recipients are stored, is written back as an empty string.
                sql = String.Format("insert into darbo_pradzia (objekto_tipas,objekto_id, pradzia, leistinas_velavimas, gavejai) values('{0}','{1}','{2}','{3}','{4}')",
                    PrevObjectType,
                                    dtObjects.DefaultView(i).Row("objekto_id"),
                                    MySqlHelper.EscapeString(dtObjects.DefaultView(i).Row("pradzia").ToString()),
                                    MySqlHelper.EscapeString(dtObjects.DefaultView(i).Row("leistinas_velavimas").ToString()),
                                    MySqlHelper.EscapeString(IIf(dtObjects.DefaultView(i).Row("gavejai").ToString() = "N/A", "", dtObjects.DefaultView(i).Row("gavejai")).ToString())
                                    )
            Else
                sql = String.Format("update darbo_pradzia set pradzia = '{0}', leistinas_velavimas = '{1}', gavejai = '{2}' where objekto_tipas = '{3}' and objekto_id = '{4}'",
                                    MySqlHelper.EscapeString(dtObjects.DefaultView(i).Row("pradzia").ToString()),
                                    MySqlHelper.EscapeString(dtObjects.DefaultView(i).Row("leistinas_velavimas").ToString()),
                                    MySqlHelper.EscapeString(IIf(dtObjects.DefaultView(i).Row("gavejai").ToString() = "N/A", "", dtObjects.DefaultView(i).Row("gavejai")).ToString()),
                                    PrevObjectType,
                                    dtObjects.DefaultView(i).Row("objekto_id")
                                    )
            End If
            ExecuteAction(sql)
        Next
        ' Restoring the filters and accepting changes keeps the next save from writing these rows
        ' again.
        dtObjects.DefaultView.RowStateFilter = DataViewRowState.CurrentRows
        dtObjects.DefaultView.RowFilter = SearchFilter
        dtObjects.AcceptChanges()
        MessageBox.Show("Duomenys Išsaugoti", ":)", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Single quotes are doubled so the search text stays inside the filter's string literal, and
        ' the wildcards and brackets are bracketed so that they match as typed.
        dtObjects.DefaultView.RowFilter = String.Format("ObjectName like '%{0}%' or pradzia like '%{0}%' or leistinas_velavimas like '%{0}%' or gavejai like '%{0}%'",
            System.Text.RegularExpressions.Regex.Replace(txtSearch.Text, "[\[\]*%]", "[$0]").Replace("'", "''"))
        ' The count shows how many rows pass the new filter.
        tsslRecords.Text = dtObjects.DefaultView.Count
    End Sub

    Private Sub cmbObjectsType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbObjectsType.SelectedValueChanged
        ' Reselecting the same type does nothing, so the table and its edits are kept.
        If PrevObjectType <> CType(cmbObjectsType.SelectedValue, String) Then
            ' Only modified rows stay visible, so the count below tells whether anything is
            ' unsaved.
            dtObjects.DefaultView.RowStateFilter = DataViewRowState.ModifiedCurrent
            ' The new table has no row filter, so the old search text is cleared; the edits that it
            ' hid are counted too.
            txtSearch.Text = String.Empty
            dtObjects.DefaultView.RowFilter = String.Empty
            If dtObjects.DefaultView.Count > 0 Then
                If MessageBox.Show("Yra neišsaugotų duomenų. Išsaugoti?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' The save runs while PrevObjectType still holds the old type, so rows go
                    ' under the type they were loaded for. Answering No drops the edits when the
                    ' table is reloaded.
                    tsbSave_Click(tsbSave, New EventArgs())
                End If
            End If
            initObjects(CType(cmbObjectsType.SelectedValue, String))
            ' It is set only after the reload, so the save above still used the old type.
            PrevObjectType = CType(cmbObjectsType.SelectedValue, String)
            tsslRecords.Text = dtObjects.DefaultView.Count
        End If
    End Sub

    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter starts the same search as the button.
        If e.KeyChar = vbCr Then
            btnSearch_Click(btnSearch, New EventArgs())
        End If
    End Sub


    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' The table is changed twice with the grid's row edit ended between, so the rows end up
        ' edited with the bulk values as their current values.
        ChangeValues()
        BindingContext(dgvObjects.DataSource).EndCurrentEdit()
        ChangeValues()
    End Sub
    ''' <summary>
    ''' Changes only rows in the current view, so an active search limits the bulk edit to matching
    ''' rows; they are taken before the change, which may drop them out of the search. An unchecked
    ''' picker or blank recipients box leaves that column as it is.
    ''' </summary>
    Private Sub ChangeValues()
        For Each Row As DataRowView In dtObjects.DefaultView.Cast(Of DataRowView)().ToList()
            If dtpStartWork.Checked Then
                ' "HH:mm" matches the '%H:%i' format of loaded values, so 8:05 becomes "08:05".
                Row.Item("pradzia") = dtpStartWork.Value.ToString("HH:mm")
            End If
            If dtpLateTime.Checked Then
                Row.Item("leistinas_velavimas") = dtpLateTime.Value.ToString("HH:mm")
            End If
            If Not String.IsNullOrWhiteSpace(txtReceivers.Text) Then
                Row.Item("gavejai") = txtReceivers.Text.Trim
            End If
        Next

    End Sub

    ''' <summary>
    ''' Stored rows are deleted for each selected grid row, using the first cell as the id because
    ''' objekto_id is the first selected column.
    ''' </summary>
    Private Sub tsbDelWorkTimes_Click(sender As Object, e As EventArgs) Handles tsbDelWorkTimes.Click
        If dgvObjects.SelectedRows.Count = 0 Then
            MessageBox.Show("Nepasirinkta nė vienos eilutės!", ":(", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show("Pašalinti reikšmes pasirinktose eilutėse?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For i = 0 To dgvObjects.SelectedRows.Count - 1
                ExecuteAction(String.Format("delete from darbo_pradzia where objekto_tipas = '{0}' and objekto_id = '{1}'",
                                            cmbObjectsType.SelectedValue,
                                            dgvObjects.SelectedRows(i).Cells(0).Value))
            Next
            ' The reload shows deleted rows with their defaults again, and it also drops any
            ' unsaved edits in the grid.
            initObjects(cmbObjectsType.SelectedValue)
            MessageBox.Show("Duomenys pašalinti", ":)", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
End Class
