' Lists projects from the uz_proj table in grid dg2 and lets the user add, edit, archive and
' restore them. The grid holds up to three groups, and each group has its own row colour.
' add_reiksmes runs on every row selection: it copies the current row into the edit boxes and sets
' main_proj_id and redagavimas. The save and archive handlers then read both fields. btnSave.Text
' picks between inserting a new row and updating the selected one. After each write, load_proj
' rebuilds the grid from the database.
Imports MySql.Data.MySqlClient

Public Class Nustatymai
    ''' <summary>
    ''' proj_id of the row last picked in the grid, used in the WHERE clause of every update here; 0
    ''' means no row is picked.
    ''' </summary>
    Dim main_proj_id As Integer = 0 'projekto id kuris bus redaguojamas
    ''' <summary>
    ''' True when the picked row is not Azure, so the full name box is editable and the update also
    ''' writes proj_pavad; False for Azure rows.
    ''' </summary>
    Dim redagavimas As Boolean

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Nustatymai_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These three label colours match the row colours set in load_proj, so the labels act as a
        ' legend for the grid groups.
        Me.Label1.BackColor = Color.MistyRose
        Me.Label2.BackColor = Color.Azure
        Me.Label6.BackColor = Color.LightSkyBlue

        Call load_proj()

        redagavimas = False

        ' Assigning Checked here can raise chkLoadObjectsInMainWindow_CheckedChanged, which writes
        ' the same setting value back and saves it.
        chkLoadObjectsInMainWindow.Checked = PraejimoKontrole.Default.ShowObjectsInMainWindow 'true/false field
    End Sub
    ''' <summary>
    ''' Clears the grid and fills it from up to three queries run one after another, so rows appear
    ''' in query order. Each row's background colour records which query produced it.
    ''' </summary>
    Private Sub load_proj()

        dg2.Rows.Clear()

        Dim sql_projects As String
        ' First group: projects with no uzid, not archived, with a non-empty name. The ifnull
        ' calls turn NULL into '' and 0, so CStr never receives DBNull.
        sql_projects = "SELECT proj_id, proj_pavad, isejimas, iejimas, proj_pavad_t, spec_poz, ifnull(GPSCoords,'') as GPSCoords, ifnull(Deviation,0) as Deviation  " &
                        "from uz_proj where uzid is null and isejimas<>'a' and proj_pavad <> ''"
        Using SConn = New MySqlConnection(Form1.ConnectionString)
            Using SCommand = New MySqlCommand(sql_projects, SConn)
                SConn.Open()
                Using reader = SCommand.ExecuteReader

                    While reader.Read()
                        ' After Rows.Add the new data row sits at Count - 2, because the grid
                        ' keeps a trailing new-row entry; after the first Add, Count is 2 and the
                        ' row is index 0.
                        dg2.Rows.Add()
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("proj").Value = Form1.charc(reader("proj_pavad"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("pavad_t").Value = Form1.charc(reader("proj_pavad_t"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("iejimas").Value = reader("iejimas")
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("isejimas").Value = reader("isejimas")
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("proj_id").Value = reader("proj_id").ToString
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("colGPSCoordinates").Value = CStr(reader("GPSCoords"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("Deviation").Value = CStr(reader("Deviation"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).DefaultCellStyle.BackColor = Color.MistyRose
                        ' A blank or whitespace-only spec_poz shows "Ne" and anything else shows
                        ' "Taip"; add_reiksmes turns "Taip" back into a ticked chkRod.
                        If Trim(reader("spec_poz").ToString) = "" Then
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("mob_ireng").Value = "Ne"
                        Else
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("mob_ireng").Value = "Taip"
                        End If
                    End While
                End Using
            End Using
        End Using

        'rodys tik aktyvius projektus
        sql_projects = "SELECT proj_id, proj_pavad, isejimas, iejimas, proj_pavad_t, spec_poz, ifnull(GPSCoords,'') as GPSCoords, ifnull(Deviation,0) as Deviation " &
                        "from uz_proj inner join uz on uz.uzid=uz_proj.uzid " &
                        "where uz.del_date is null and sut_dt is not null and isejimas<>'a' and proj_pavad <> ''"
        ' Second group: projects joined to a uz record that has no del_date and a set sut_dt.
        ' These rows are coloured Azure, which add_reiksmes reads to lock the full name box.
        Using SConn = New MySqlConnection(Form1.ConnectionString)
            Using SCommand = New MySqlCommand(sql_projects, SConn)
                SConn.Open()
                Using reader = SCommand.ExecuteReader

                    While reader.Read()
                        dg2.Rows.Add()
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("proj").Value = Form1.charc(reader("proj_pavad"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("pavad_t").Value = Form1.charc(reader("proj_pavad_t"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("iejimas").Value = reader("iejimas")
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("isejimas").Value = reader("isejimas")
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("proj_id").Value = reader("proj_id").ToString
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("colGPSCoordinates").Value = CStr(reader("GPSCoords"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).Cells("Deviation").Value = CStr(reader("Deviation"))
                        dg2.Rows.Item(dg2.Rows.Count - 2).DefaultCellStyle.BackColor = Color.Azure
                        If Trim(reader("spec_poz").ToString) = "" Then
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("mob_ireng").Value = "Ne"
                        Else
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("mob_ireng").Value = "Taip"
                        End If
                    End While
                End Using
            End Using
        End Using

        'rodys visus archyvuotus
        If chkShowArchive.Checked = True Then
            ' Third group, loaded only while chkShowArchive is ticked: rows where both iejimas and
            ' isejimas are 'a'.
            sql_projects = "SELECT proj_id, proj_pavad, isejimas, iejimas, proj_pavad_t, spec_poz, ifnull(GPSCoords,'') as GPSCoords, ifnull(Deviation,0) as Deviation " &
                            "from uz_proj where isejimas='a' and iejimas='a' and proj_pavad <> ''"
            Using SConn = New MySqlConnection(Form1.ConnectionString)
                Using SCommand = New MySqlCommand(sql_projects, SConn)
                    SConn.Open()
                    Using reader = SCommand.ExecuteReader

                        While reader.Read()
                            dg2.Rows.Add()
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("proj").Value = Form1.charc(reader("proj_pavad"))
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("pavad_t").Value = Form1.charc(reader("proj_pavad_t"))
                            ' Archived rows store 'a' in both columns, so "---" is shown instead.
                            ' Selecting such a row copies "---" into the entry and exit boxes, and
                            ' the update writes it back as 'a'.
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("iejimas").Value = "---"
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("isejimas").Value = "---"
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("proj_id").Value = reader("proj_id").ToString
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("colGPSCoordinates").Value = CStr(reader("GPSCoords"))
                            dg2.Rows.Item(dg2.Rows.Count - 2).Cells("Deviation").Value = CStr(reader("Deviation"))
                            ' LightSkyBlue marks archived rows; add_reiksmes treats them as
                            ' editable, like the first group.
                            dg2.Rows.Item(dg2.Rows.Count - 2).DefaultCellStyle.BackColor = Color.LightSkyBlue
                            If Trim(reader("spec_poz").ToString) = "" Then
                                dg2.Rows.Item(dg2.Rows.Count - 2).Cells("mob_ireng").Value = "Ne"
                            Else
                                dg2.Rows.Item(dg2.Rows.Count - 2).Cells("mob_ireng").Value = "Taip"
                            End If
                        End While
                    End Using
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Escapes text before it is concatenated into SQL; Nothing becomes an empty string, so unset
    ''' latitude or longitude is written as ''.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sql As String

        ' Nothing is saved while the full name box is empty.
        If txtFullName.Text = "" Then Exit Sub

        Dim checkrod As String

        ' spec_poz stores "check" when chkRod is ticked and an empty string otherwise; load_proj
        ' shows these values as "Taip" and "Ne".
        If Me.chkRod.Checked = True Then
            checkrod = "check"
        Else
            checkrod = ""
        End If

        'get latitude and longitude
        Dim gpsCoordsText As String
        Dim gpsLatitude As String
        Dim gpsLongitude As String
        Dim deviationText As String
        Dim vals As String()
        ' Text that fails IsNumeric becomes "0". A comma is then swapped for a dot, so "1,5"
        ' accepted under a comma-decimal culture is written as 1.5.
        deviationText = Me.txtDeviation.Text
        If Not IsNumeric(deviationText) Then
            deviationText = "0"
        End If
        deviationText = deviationText.Replace(",", ".")

        ' Coordinates are split on ';'. "54,68; 25,28" gives latitude "54.68" and longitude
        ' "25.28", and parts after the second are ignored. Text without a ';' leaves both Nothing,
        ' and they are stored as empty strings.
        If Not String.IsNullOrWhiteSpace(Me.txtGPSCoords.Text) Then
            vals = Me.txtGPSCoords.Text.Split(";"c)
            If vals.Length > 1 Then
                gpsLatitude = vals(0).Replace(",", ".").Trim
                gpsLongitude = vals(1).Replace(",", ".").Trim
            End If
        End If

        ' "Atnaujinti" means update the row in main_proj_id; any other caption, such as
        ' "Išsaugoti" set by Button1, means insert a new row.
        If Me.btnSave.Text = "Atnaujinti" Then
            If redagavimas = True Then
                ' Rows picked with redagavimas True also get proj_pavad rewritten from the full
                ' name box.
                sql = "UPDATE uz_proj SET proj_pavad='" & SqlText(DBStorage.RCharc(Me.txtFullName.Text)) & "', isejimas='" & SqlText(If(Me.txtExit.Text = "---", "a", Me.txtExit.Text)) & "', iejimas='" & SqlText(If(Me.txtEntry.Text = "---", "a", Me.txtEntry.Text)) & "', proj_pavad_t='" & SqlText(DBStorage.RCharc(Me.txtTrump.Text)) & "', spec_poz='" & checkrod & "', GPSCoords = '" & SqlText(Me.txtGPSCoords.Text) & "', GPSLatitude = '" & SqlText(gpsLatitude) & "', GPSLongitude = '" & SqlText(gpsLongitude) & "', Deviation = '" & deviationText & "' WHERE proj_id='" & main_proj_id & "'"
                DBStorage.ExecuteAction(sql)
            End If

            If redagavimas = False Then
                ' For Azure rows the full name box is read-only, so proj_pavad is left out and
                ' only the other columns change.
                sql = "UPDATE uz_proj SET isejimas='" & SqlText(Me.txtExit.Text) & "', iejimas='" & SqlText(Me.txtEntry.Text) & "', proj_pavad_t='" & SqlText(DBStorage.RCharc(Me.txtTrump.Text)) & "', spec_poz='" & checkrod & "', GPSCoords = '" & SqlText(Me.txtGPSCoords.Text) & "', GPSLatitude = '" & SqlText(gpsLatitude) & "', GPSLongitude = '" & SqlText(gpsLongitude) & "', Deviation = '" & deviationText & "' WHERE proj_id='" & main_proj_id & "'"
                DBStorage.ExecuteAction(sql)
            End If
            MessageBox.Show("Atnaujinta!", ":)", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Insert path: values go in as command parameters, and ExecuteReader runs the
            ' statement while the returned reader is discarded unused.
            sql = "INSERT INTO uz_proj (proj_pavad, iejimas, isejimas, proj_pavad_t, spec_poz,GPSCoords, GPSLatitude, GPSLongitude, Deviation) values(@proj_pavad, @iejimas, @isejimas, @proj_pavad_t, @spec_poz, @GPSCoords, @GPSLatitude, @GPSLongitude, @Deviation) "
            Using SConn = New MySqlConnection(Form1.ConnectionString)
                Using SCommand = New MySqlCommand(sql, SConn)
                    SCommand.Parameters.AddWithValue("@proj_pavad", DBStorage.RCharc(Me.txtFullName.Text))
                    SCommand.Parameters.AddWithValue("@iejimas", Me.txtEntry.Text)
                    SCommand.Parameters.AddWithValue("@isejimas", Me.txtExit.Text)
                    SCommand.Parameters.AddWithValue("@proj_pavad_t", DBStorage.RCharc(Me.txtTrump.Text))
                    SCommand.Parameters.AddWithValue("@spec_poz", checkrod)
                    SCommand.Parameters.AddWithValue("@GPSCoords", Me.txtGPSCoords.Text)
                    SCommand.Parameters.AddWithValue("@GPSLatitude", If(gpsLatitude, ""))
                    SCommand.Parameters.AddWithValue("@GPSLongitude", If(gpsLongitude, ""))
                    SCommand.Parameters.AddWithValue("@Deviation", deviationText)
                    SConn.Open()
                    Using reader = SCommand.ExecuteReader
                    End Using
                End Using
            End Using

            MessageBox.Show("Išsaugota!", ":)", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' After a successful insert the form returns to update mode.
            Me.btnSave.Text = "Atnaujinti"

        End If

        ' Re-enables the grid that Button1 disabled and hides the cancel button Button2.
        dg2.Enabled = True
        Me.Button2.Visible = False

        ' The boxes are cleared and no row is picked any more; redagavimas keeps the last selection.
        main_proj_id = 0
        txtFullName.Text = ""
        txtEntry.Text = ""
        txtExit.Text = ""
        txtTrump.Text = ""
        txtGPSCoords.Text = String.Empty
        txtDeviation.Text = String.Empty

        ' Reload so the new or changed row shows in its group with the right colour.
        Call load_proj()

    End Sub
    ''' <summary>
    ''' CellClick, KeyUp and MouseDown all call add_reiksmes, so the boxes follow the current cell
    ''' whether it is changed by mouse or keyboard.
    ''' </summary>
    Private Sub dg2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg2.CellClick
        Call add_reiksmes()
    End Sub

    ''' <summary>
    ''' Copies the current row into the edit boxes and sets the shared selection state. On Error
    ''' Resume Next skips any failing line, so with no current cell the boxes keep their previous
    ''' values.
    ''' </summary>
    Private Sub add_reiksmes()
        On Error Resume Next
        txtFullName.Text = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("proj").Value
        txtTrump.Text = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("pavad_t").Value
        txtEntry.Text = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("iejimas").Value
        txtExit.Text = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("isejimas").Value
        txtGPSCoords.Text = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("colGPSCoordinates").Value
        txtDeviation.Text = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("Deviation").Value
        ' The cell holds proj_id as a string, which is converted to Integer on assignment.
        main_proj_id = dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("proj_id").Value

        If dg2.Rows.Item(dg2.CurrentCell.RowIndex).Cells("mob_ireng").Value = "Taip" Then
            chkRod.Checked = True
        Else
            chkRod.Checked = False
        End If

        ' Azure rows, from the second query, lock the full name and set redagavimas False. Other
        ' colours, including the uncoloured new-row entry, leave it editable with redagavimas
        ' True.
        If dg2.Rows.Item(dg2.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.Azure Then
            txtFullName.ReadOnly = True
            redagavimas = False
        Else
            txtFullName.ReadOnly = False
            redagavimas = True
        End If
    End Sub

    Private Sub dg2_KeyUp(sender As Object, e As KeyEventArgs) Handles dg2.KeyUp
        Call add_reiksmes()
    End Sub

    Private Sub dg2_MouseDown(sender As Object, e As MouseEventArgs) Handles dg2.MouseDown
        Call add_reiksmes()
    End Sub

    ''' <summary>
    ''' Enters new-entry mode. Disabling the grid stops a selection from refilling the boxes or
    ''' changing main_proj_id before the save, and the new caption makes btnSave insert.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        dg2.Enabled = False
        main_proj_id = 0
        txtFullName.Text = ""
        txtEntry.Text = ""
        txtExit.Text = ""
        txtTrump.Text = ""
        btnSave.Text = "Išsaugoti"
        Button2.Visible = True

        txtFullName.Focus()
    End Sub

    ''' <summary>
    ''' Cancels new-entry mode: restores update mode, re-enables the grid and clears the name and
    ''' entry boxes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        btnSave.Text = "Atnaujinti"
        dg2.Enabled = True
        Button2.Visible = False
        main_proj_id = 0
        txtFullName.Text = ""
        txtEntry.Text = ""
        txtExit.Text = ""
    End Sub

    ''' <summary>
    ''' Archives the picked row by writing 'a' to both iejimas and isejimas, which moves it from the
    ''' first two groups into the archive group. It also writes the current full name back.
    ''' </summary>
    Private Sub btnArchyvas_Click(sender As Object, e As EventArgs) Handles btnArchyvas.Click
        If txtFullName.Text = "" Then Exit Sub
        Dim sql As String
        sql = "UPDATE uz_proj SET proj_pavad=@proj_pavad, isejimas='a', iejimas='a' WHERE proj_id='" & main_proj_id & "'"
        Using SConn = New MySqlConnection(Form1.ConnectionString)
            Using SCommand = New MySqlCommand(sql, SConn)
                SCommand.Parameters.AddWithValue("@proj_pavad", DBStorage.RCharc(Me.txtFullName.Text))
                SConn.Open()
                Using reader = SCommand.ExecuteReader
                End Using
            End Using
        End Using
        Call load_proj()
        MessageBox.Show("Iškelta į archyvą!")
    End Sub

    ''' <summary>
    ''' Restores the picked row by clearing both columns, which ends the isejimas='a' match. On the
    ''' next load it appears in the first or second group, depending on its uzid and uz record.
    ''' </summary>
    Private Sub btnAach_Click(sender As Object, e As EventArgs) Handles btnAach.Click
        If txtFullName.Text = "" Then Exit Sub
        Dim sql As String
        sql = "UPDATE uz_proj SET proj_pavad=@proj_pavad, isejimas='', iejimas='' WHERE proj_id='" & main_proj_id & "'"
        Using SConn = New MySqlConnection(Form1.ConnectionString)
            Using SCommand = New MySqlCommand(sql, SConn)
                SCommand.Parameters.AddWithValue("@proj_pavad", DBStorage.RCharc(Me.txtFullName.Text))
                SConn.Open()
                Using reader = SCommand.ExecuteReader
                End Using
            End Using
        End Using
        Call load_proj()
        MessageBox.Show("Atšaukta iš archyvo!")
    End Sub

    ''' <summary>
    ''' The setting is saved on every toggle, so the choice persists without a separate save step.
    ''' </summary>
    Private Sub chkLoadObjectsInMainWindow_CheckedChanged(sender As Object, e As EventArgs) Handles chkLoadObjectsInMainWindow.CheckedChanged
        PraejimoKontrole.Default.ShowObjectsInMainWindow = chkLoadObjectsInMainWindow.Checked
        PraejimoKontrole.Default.Save()
    End Sub

    ''' <summary>
    ''' Reloading adds or removes the archived group to match the checkbox.
    ''' </summary>
    Private Sub chkShowArchive_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowArchive.CheckedChanged
        load_proj()
    End Sub
End Class
