Imports Registras

''' <summary>
''' The work times window ("Duomenys" → "Darbo laikas..."): start and allowed lateness by object.
''' </summary>
Public Class WorkTimesTests
    Inherits Harness

    ''' <summary>
    ''' Objektas A has a stored start; the others have none.
    ''' </summary>
    Private Sub InWorkTimes(Work As Action(Of frmWorkTimes))
        ' The darbo_pradzia row goes in after Start and before the dialog opens, so the dialog
        ' reads it. It holds type '1', object 1, start 08:00, lateness 00:15 and one recipient.
        Dim Main As Form1 = Start("IXLARO")
        Exec("insert into darbo_pradzia values ('1', 1, '08:00', '00:15', 'a@b.lt')")
        Dialog(Sub() Main.tsmiWorkingTimeStart.PerformClick(), Work)
    End Sub

    Private Shared Function Shown(Times As frmWorkTimes) As String()
        Return Times.dgvObjects.Rows.Cast(Of DataGridViewRow).Select(Function(Row) String.Join("|", Row.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(Cell) Cell.Value))).ToArray()
    End Function

    Private Shared Function Stored() As String()
        ' concat_ws skips nulls. So a row ending in "|" has empty recipients, not null ones, and a
        ' null field would drop its separator.
        Return Texts("select concat_ws('|', objekto_tipas, objekto_id, time_format(pradzia, '%H:%i'), time_format(leistinas_velavimas, '%H:%i'), gavejai) from darbo_pradzia order by objekto_id")
    End Function

    <Test>
    Public Sub TypesListTheirObjectsWithStoredTimesAndSearchNarrowsThem()
        Dim Projects As String() = Nothing, Departments As String() = Nothing, Staff As String() = Nothing, Found As String() = Nothing, Count As String = Nothing
        InWorkTimes(Sub(Times)
                        Projects = Shown(Times)
                        Times.txtSearch.Text = "Proj"
                        Times.btnSearch.PerformClick()
                        Found = Shown(Times)
                        Count = Times.tsslRecords.Text
                        ' Index 0 lists projects, 1 departments and 2 staff. Objects with no
                        ' stored row show 00:00, 00:00 and N/A.
                        Times.cmbObjectsType.SelectedIndex = 1
                        Departments = Shown(Times)
                        Times.cmbObjectsType.SelectedIndex = 2
                        Staff = Shown(Times)
                    End Sub)

        Assert.That(Projects, [Is].EqualTo({"Objektas A|08:00|00:15|a@b.lt", "Projektas B|00:00|00:00|N/A", "Senas objektas|00:00|00:00|N/A"}))
        Assert.That(Found, [Is].EqualTo({"Projektas B|00:00|00:00|N/A"}))
        Assert.That(Count, [Is].EqualTo("1"))
        Assert.That(Departments, [Is].EqualTo({"Gamyba|00:00|00:00|N/A", "Sandėlis|00:00|00:00|N/A"}))
        Assert.That(Staff, [Is].EqualTo({"Administratorius |00:00|00:00|N/A", "Šimkus Ona|00:00|00:00|N/A", "Petraitis Jonas|00:00|00:00|N/A"}))
    End Sub

    <Test>
    Public Sub BulkAndCellEditsAreSavedAsInsertOrUpdate()
        InWorkTimes(Sub(Times)
                        ' The bulk edit takes Projektas B and Senas objektas out of the search.
                        Times.txtSearch.Text = "N/A"
                        Times.btnSearch.PerformClick()
                        ' The picker is found by name among nested controls. It must be checked
                        ' for the start time to take part in the edit.
                        Dim StartWork As DateTimePicker = CType(Times.Controls.Find("dtpStartWork", True)(0), DateTimePicker)
                        StartWork.Checked = True
                        StartWork.Value = Date.Today.AddHours(9.5)
                        Times.txtReceivers.Text = "x@y.lt"
                        Times.btnEdit.PerformClick()
                        Times.txtSearch.Text = ""
                        Times.btnSearch.PerformClick()
                        ' Text that is no time typed into Objektas A's lateness and the cell left;
                        ' its recipients emptied, as the grid stores an emptied cell.
                        Times.dgvObjects.CurrentCell = Times.dgvObjects.Rows(0).Cells("LateTime")
                        Times.dgvObjects.BeginEdit(True)
                        ' Moving CurrentCell ends the edit. "25:00" is no time of day, so Objektas
                        ' A keeps 00:15 in the stored result.
                        Times.dgvObjects.EditingControl.Text = "25:00"
                        Times.dgvObjects.CurrentCell = Times.dgvObjects.Rows(1).Cells("ObjectName")
                        ' DataView row 0 is Objektas A. Its recipients are set to DBNull and end
                        ' up stored as empty text.
                        CType(Times.dgvObjects.DataSource, DataView)(0)("gavejai") = DBNull.Value
                        ' A search hides those edits; Senas objektas's typed and saved straight
                        ' from its cell.
                        Times.txtSearch.Text = "Senas"
                        Times.btnSearch.PerformClick()
                        Times.dgvObjects.CurrentCell = Times.dgvObjects.Rows(0).Cells("LateTime")
                        Times.dgvObjects.BeginEdit(True)
                        ' tsbSave is clicked while the cell is still being edited. The "0:30" must
                        ' still be stored as 00:30, with Objektas 1 updated and 2 and 3 inserted.
                        Times.dgvObjects.EditingControl.Text = "0:30"
                        Times.tsbSave.PerformClick()
                    End Sub)

        Assert.That(Stored(), [Is].EqualTo({"1|1|08:00|00:15|", "1|2|09:30|00:00|x@y.lt", "1|3|09:30|00:30|x@y.lt"}))
        Assert.That(Messages, [Is].EqualTo({":)"}))
    End Sub

    <Test>
    Public Sub DeleteClearsValuesOfPickedRows()
        Dim Left As String() = Nothing
        InWorkTimes(Sub(Times)
                        ' Deleting the selected Objektas A row removes its stored row and resets
                        ' its shown values to 00:00, 00:00 and N/A. A "?" comes before the ":)".
                        Times.dgvObjects.ClearSelection()
                        Times.dgvObjects.Rows(0).Selected = True
                        Times.tsbDelWorkTimes.PerformClick()
                        Left = Shown(Times)
                    End Sub)

        Assert.That(Stored(), [Is].Empty)
        Assert.That(Left(0), [Is].EqualTo("Objektas A|00:00|00:00|N/A"))
        Assert.That(Messages, [Is].EqualTo({"?", ":)"}))
    End Sub

    <Test>
    Public Sub ChangingTypeOffersToSaveEdits()
        InWorkTimes(Sub(Times)
                        ' DataView row 1 is Projektas B, edited in the data alone. Changing the
                        ' type asks "?" and saves it as a new row with 07:00, lateness 00:00 and
                        ' empty recipients.
                        CType(Times.dgvObjects.DataSource, DataView)(1)("pradzia") = "07:00"
                        ' The edit is hidden by a search, and still offered.
                        Times.txtSearch.Text = "Objektas"
                        Times.btnSearch.PerformClick()
                        Times.cmbObjectsType.SelectedIndex = 1
                    End Sub)

        Assert.That(Messages, [Is].EqualTo({"?", ":)"}))
        Assert.That(Stored(), [Is].EqualTo({"1|1|08:00|00:15|a@b.lt", "1|2|07:00|00:00|"}))
    End Sub
End Class
