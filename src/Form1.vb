' Runs the main window of a MySQL-backed attendance register. It lists door passes or absent
' employees for chosen dates, shows head counts, and lets the user change a pass's direction or
' export the grid. On load it takes the register connection string from the quoted command-line
' arguments and makes sure the helper tables and view exist. It then finds the company code, and
' that code decides the rest of startup: hand control data to PraejimoKontroleLoader, or copy new
' door events into proj_valandos through db_check and darb_tik. Most methods share
' ConnectionString, VELRORO_COMPANY and the reused sql field, so Form1_Load must set them before
' any other method runs.
Imports Commons.Logs
Imports MySql.Data.MySqlClient
Imports PraejimoKontroleLoader
Imports PraejimoKontroleLoader.DataClasses

Public Class Form1
    ''' <summary>
    ''' Folder under the common application data directory; Form1_Load creates it when missing and
    ''' keeps the log file in it.
    ''' </summary>
    Dim m_DataDir As String = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "PraejimoKontrole")
    ''' <summary>
    ''' Replaced in Form1_Load by the string from the command line; almost every query on the
    ''' register database opens its connection with it.
    ''' </summary>
    Public ConnectionString As String = "server=db.example;database=registras;uid=registras;Password=<password>;"
    ''' <summary>
    ''' Set in only one company branch of Form1_Load, to the w701s database on the register's host;
    ''' db_check reads sys_event_log through it.
    ''' </summary>
    Public DatabaseConnectionString As String
    ''' <summary>
    ''' Shared query text. load_info, load_object, viso_d, viso_a, viso_n, load_paid and neatvyke
    ''' each assign it before use, so no value carries from one call to the next.
    ''' </summary>
    Dim sql As String
    ''' <summary>
    ''' Reused by dgridViewTods, which clears its tables on each export before Button2_Click reads
    ''' them.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Company code, read from catalogue_login or from the command line. It chooses which control
    ''' data is loaded and which lists are read.
    ''' </summary>
    Dim VELRORO_COMPANY As String
    ''' <summary>
    ''' Set to the selected row's nuotrauka value just before a Foto window is shown.
    ''' </summary>
    Public picName As String

    ''' <summary>
    ''' Maps the dasm text of each employee to their darid. db_check fills it and darb_tik searches
    ''' it. A repeated dasm value makes Dictionary.Add throw.
    ''' </summary>
    Private korteles As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Highest sys_event_log id found by db_check. It is stored as the new checkpoint and used as
    ''' the upper bound of the import.
    ''' </summary>
    Dim pab As String

    'Praėjimo kontrolės duomenys
    Private ControlDataConnectionString As String = ""
    ''' <summary>
    ''' Full path of the log file, set in Form1_Load; used by the error handler and by load_info's
    ''' SQL logging.
    ''' </summary>
    Public LogFileFullName As String = ""

    ''' <summary>
    ''' The order of steps matters: DBStorage needs the connection string before CheckDBObjects and
    ''' ReadData. The company code must be known before the branches. ControlDataConnectionString
    ''' must be final before it decides whether the data check menu is visible.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Versijos numeris prie pavadinimo
        Me.Text = Me.Text & " [" & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString() & "]"

        ' Splits on single quotes, so quoted values land at odd indexes. For `app.exe 'a' 'b' 'c'`
        ' the first value is at 1 and the third at 5. A command line without a quote makes index 1
        ' throw.
        Dim commandLine As String() = Environment.CommandLine.Split("'"c)
        Me.ConnectionString = commandLine(1).Replace("""", "")
        ' Each Replace removes only that exact text, including its semicolon, so the ODBC and OLE
        ' DB keys drop out and the rest can be used by MySqlConnection.
        Me.ConnectionString = Me.ConnectionString.Replace("Provider=MSDataShape.1;Extended Properties=DRIVER={MySQL ODBC 3.51 Driver};", "")
        Me.ConnectionString = Me.ConnectionString.Replace("OPTION=149515;", "")
        Me.ConnectionString = Me.ConnectionString.Replace("Persist Security Info=True;", "")

        Me.ConnectionString = Me.ConnectionString.Replace("Data Provider=MSDASQL", "")
        ' DBStorage gets the same string, so ReadData and ExecuteAction below reach the same
        ' database.
        DBStorage.ConnectionString = Me.ConnectionString

        CheckDBObjects()

        ' The first row of catalogue_login wins. The command-line value is used only when that
        ' table is empty and there are more than five pieces. Otherwise the code stays Nothing, no
        ' company branch matches and load_object runs.
        Dim Result As DataTable = DBStorage.ReadData("select company from catalogue_login", "Result")

        If Result.Rows.Count > 0 Then
            VELRORO_COMPANY = Result.Rows(0)("company")
        Else
            If commandLine.Length > 5 Then
                VELRORO_COMPANY = commandLine(5)
            End If
        End If

        If Not IO.Directory.Exists(Me.m_DataDir) Then
            IO.Directory.CreateDirectory(Me.m_DataDir)
        End If

        ' The log file lives in the data directory created just above.
        Me.LogFileFullName = Me.m_DataDir + "\" + PraejimoKontrole.Default.DefaultLogFileName


        ' Only the control data loading is guarded. On failure the error is logged and shown as a
        ' warning, and startup goes on to load the lists.
        Try
            'Tam tikslui naudojame kiekvienos įmonės susikurtą duomenų bazę su praėjimo kontrole
            If VELRORO_COMPANY = "BRIDANOR" Then
                ControlDataConnectionString = "server=pk.example;database=pk;uid=pk;Password=<password>;"
                PraejimoKontroleLoader.Loader.LoadPraejimoKontroleData(ControlDataConnectionString, Nothing, "", AddressOf ProgressChanged, AddressOf LoadCompleted, True, True)
            End If

            ' The host name is cut out of ConnectionString by removing the exact database, user
            ' and password suffix and then the "server=" prefix. For example
            ' "server=h;database=9001_lorderio;..." leaves "h". Any other suffix stays in ip.
            If VELRORO_COMPANY = "LORDERIO" Then
                Dim ip As String = ""
                ip = ConnectionString.Replace(";database=9001_lorderio;uid=lorderio;Password=<password>;", "")
                ip = ip.Replace("server=", "")
                Me.DatabaseConnectionString = "server=" + ip + ";database=w701s;uid=w701s;Password=<password>;"

                ControlDataConnectionString = Me.DatabaseConnectionString
                ' Copies door events newer than the stored checkpoint into proj_valandos.
                db_check()
            End If

            ' Both codes use the same local w701s database, read with row processor
            ' RowProcessorInOutData.
            If VELRORO_COMPANY = "ALDARO" OrElse VELRORO_COMPANY = "NORTADEX" Then 'Nortadex ir Aldaro nėra tas pats. Netikėtas sužinojimas.
                ControlDataConnectionString = "server=localhost;database=w701s;uid=w701s;Password=<password>;"
                PraejimoKontroleLoader.Loader.LoadPraejimoKontroleData("server=localhost;database=w701s;uid=w701s;Password=<password>;", DataClasses.LoaderParams.RowProcessorInOutData, "", AddressOf ProgressChanged, AddressOf LoadCompleted, False, False)
            End If
        Catch ex As Exception
            Log.WriteLogToFile(Me.LogFileFullName, "Error loading control data!", ex, "=====================================" & vbLf & "{0}" & vbLf & "=====================================" & vbLf, "|===================================|")
            MessageBox.Show(String.Format("Klaida kraunant praėjimo kontrolės duomenis. Žiūrėkite {0} failą išsamesnei informacijei sužinoti. Programa tęs darbą.", Me.LogFileFullName), ":(", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' Two codes get the department list; every other code gets the object list.
        If VELRORO_COMPANY = "GALRONIX" Or VELRORO_COMPANY = "TALDARA" Then
            load_paid()
        Else
            load_object()
        End If

        ' This code loads no data here. It only takes its connection string from settings, which
        ' makes the data check menu visible.
        If VELRORO_COMPANY = "SOLVEVIO" Then
            ControlDataConnectionString = PraejimoKontrole.Default.SolvevioControlDataConnectionString
        End If

        load_darb()
        viso_d()

        ' The data check menu appears only when some branch above set a non-blank control data
        ' connection string.
        tsmiDataCheck.Visible = Not String.IsNullOrWhiteSpace(ControlDataConnectionString)
    End Sub

    ''' <summary>
    ''' Empty on purpose: loader progress is ignored.
    ''' </summary>
    Private Sub ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Empty: the loader's completion is not acted on.
    ''' </summary>
    Private Sub LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
    End Sub


    ''' <summary>
    ''' Incremental import in four steps: load the card map, read the last handled event id from the
    ''' proj_valandos row whose veiksmas is 'check', read the current highest event id, store it as
    ''' the new checkpoint, then import events in between. The checkpoint is written before the
    ''' import, so a later start will not re-read that range even if the import stops partway.
    ''' </summary>
    Private Sub db_check()
        'Perziurima duomenu baze ar nepasidaré naujų įrašų
        Dim app As String = Nothing
        Dim Vsql As String
        Vsql = "select darid, dasm from dar where dasm "
        ' Fills korteles, which darb_tik uses to turn card numbers into darid.
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(Vsql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        korteles.Add(rdr("dasm").ToString(), CInt(rdr("darid")))
                    Loop
                End Using
            End Using
        End Using

        ' If several check rows exist, the last one read wins; if none exists, app stays Nothing.
        Vsql = "select redagavimas from proj_valandos where veiksmas = 'check'"
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(Vsql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        app = rdr("redagavimas").ToString()
                    Loop
                End Using
            End Using
        End Using

        ' On an empty table MAX returns NULL, whose ToString is an empty string.
        Vsql = "SELECT MAX(id) as id FROM sys_event_log"
        Using cn As New MySqlConnection(DatabaseConnectionString)
            Using cmd As New MySqlCommand(Vsql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        pab = rdr("id").ToString()
                    Loop
                End Using
            End Using
        End Using

        ' Saves the new highest id so the next start begins after it.
        Vsql = "UPDATE proj_valandos SET redagavimas=@pab WHERE veiksmas = 'check'"
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(Vsql, cn)
                cmd.Parameters.AddWithValue("@pab", pab)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()

                End Using
            End Using
        End Using

        ' Passes without a card UID are skipped. Date and time come back as separate text fields.
        ' The last handled id is left out; the new highest id is included.
        Vsql = "select date_format(c_event_date_time, '%Y-%m-%d') as datute, date_format(c_event_date_time, '%H:%i:%s') as laikas, c_door, c_card_uid from sys_event_log WHERE (id > @app and id <= @pab) and c_card_uid <> ''"

        ' The If/Do...Loop While form visits each row once, the same as a plain while loop. Mid
        ' keeps the first ten characters, the yyyy-MM-dd date.
        Using connection2 As New MySqlConnection(DatabaseConnectionString)
            Using cmd As New MySqlCommand(Vsql, connection2)
                cmd.Parameters.AddWithValue("@app", app)
                cmd.Parameters.AddWithValue("@pab", pab)
                connection2.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    If rdr.Read Then
                        Do
                            ' c_door is passed as veiksmas. darb_tik treats door 1 as an entry and
                            ' any other door as an exit.
                            darb_tik(rdr("c_card_uid").ToString(), Mid(rdr("datute").ToString(), 1, 10), rdr("laikas").ToString(), rdr("c_door").ToString())
                        Loop While rdr.Read
                    End If
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Turns a "high:low" card UID into the decimal card number used in dasm, looks up the employee
    ''' and inserts one pass row. Returns the darid text, or an empty string when no employee
    ''' matched. No return type is declared, so it is Object.
    ''' </summary>
    Private Function darb_tik(ByVal darb As String, ByVal diena As String, ByVal laikas As String, ByVal veiksmas As String)
        Dim darsql As String
        Dim dar As String = ""

        Dim parts As String()
        ' Each part is padded to four hex digits, so a part below 4096 keeps its leading zeros. A
        ' UID without a colon throws at parts(1).
        parts = darb.Split(":"c)
        ' Example: "4660:22136" gives "1234" and "5678", so f1="12", f2="34", f3="56" and f4 =
        ' "78"+"56"+"34"+"12" = "78563412", which is 2018915346. A part above 65535 gives more
        ' than four digits, and only its first four are used. A non-numeric part makes
        ' Convert.ToInt32 throw.
        Dim hexHigh As String = Hex(Convert.ToInt32(parts(0).Trim)).PadLeft(4, "0"c)
        Dim hexLow As String = Hex(Convert.ToInt32(parts(1).Trim)).PadLeft(4, "0"c)
        Dim f1 As String = Mid(hexHigh, 1, 2)
        Dim f2 As String = Mid(hexHigh, 3, 2)
        Dim f3 As String = Mid(hexLow, 1, 2)
        Dim f4 As String = Mid(hexLow, 3, 2) & f3 & f2 & f1
        ' HexToDecimal goes through a binary string and returns Double; eight hex digits always
        ' fit in Long.
        Dim decimalKortele As Long = CLng(HexToDecimal(f4))

        ' The key is compared as text with the decimal number, so a dasm stored with leading zeros
        ' or spaces does not match.
        For Each k As KeyValuePair(Of String, Integer) In korteles
            If k.Key.ToString = decimalKortele.ToString Then
                dar = CStr(k.Value)
            End If
        Next

        'jei nerado atitikimo, ikeliamas naujas
        ' Cards with no dar match are saved with darid 0 and the card number in redagavimas.
        ' load_info later shows that number in place of a name.
        If dar = "" Then
            ' The door text is compared with the number 1 by late-bound conversion. Door 1 writes
            ' nuo with veiksmas '1'; other numeric doors write iki with veiksmas '2'. Non-numeric
            ' door text throws.
            If veiksmas = 1 Then
                ' Unmatched cards always get proj_id 2, darid 0 and darid_atsak 1.
                darsql = "insert into proj_valandos (dat,proj_id,darid,darid_atsak,nuo, redagavimas, veiksmas) VALUES (@diena, '2', '0','1',@laikas,@kortele, '1')"
            Else
                darsql = "insert into proj_valandos (dat,proj_id,darid,darid_atsak,iki, redagavimas, veiksmas) VALUES (@diena, '2', '0','1',@laikas,@kortele, '2')"
            End If
            Using cn As New MySqlConnection(Me.ConnectionString)
                Using cmd As New MySqlCommand(darsql, cn)
                    cmd.Parameters.AddWithValue("@diena", diena)
                    cmd.Parameters.AddWithValue("@laikas", laikas)
                    cmd.Parameters.AddWithValue("@kortele", decimalKortele.ToString())
                    cn.Open()
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()

                    End Using
                End Using
            End Using
        Else
            ' Same choice between entry and exit as above, but with the matched darid.
            If veiksmas = 1 Then
                darsql = "insert into proj_valandos (dat,proj_id,darid,darid_atsak,nuo, redagavimas, veiksmas) VALUES (@diena, 2, @dar,1,@laikas,@kortele, '1')"
            Else
                darsql = "insert into proj_valandos (dat,proj_id,darid,darid_atsak,iki, redagavimas, veiksmas) VALUES (@diena, 2, @dar,1,@laikas,@kortele, '2')"
            End If

            Using cn As New MySqlConnection(Me.ConnectionString)
                Using cmd As New MySqlCommand(darsql, cn)
                    cmd.Parameters.AddWithValue("@diena", diena.ToString)
                    cmd.Parameters.AddWithValue("@dar", dar)
                    cmd.Parameters.AddWithValue("@laikas", laikas)
                    cmd.Parameters.AddWithValue("@kortele", decimalKortele.ToString())
                    cn.Open()
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()

                    End Using
                End Using
            End Using

        End If
        Return dar
    End Function

    ''' <summary>
    ''' Fills the grid with passes between the two picker dates. It can filter by name, department
    ''' or object, hides near-duplicate passes, colours each row by direction and finally refreshes
    ''' the counters.
    ''' </summary>
    Private Sub load_info()
        ' For this code the control data is loaded again on every refresh, without callbacks.
        If VELRORO_COMPANY = "BRIDANOR" Then
            ControlDataConnectionString = "server=pk.example;database=pk;uid=pk;Password=<password>;"
            PraejimoKontroleLoader.Loader.LoadPraejimoKontroleData(ControlDataConnectionString, Nothing, "", Nothing, Nothing, True, True)
        End If


        dgv.Rows.Clear()


        ' Dates go in as yyyy-MM-dd literals. The fragment filter and its @frag parameter are
        ' added only for non-blank search text. Sorting by project, date, darid and time puts one
        ' person's passes next to each other, which the duplicate check below relies on.
        sql = "SELECT nuotrauka, proj_pavad,redagavimas, proj_valandos.darid, dat, nuo, iki, veiksmas, d_var, d_pav, pnam, workid FROM proj_valandos Left join uz_proj on proj_valandos.proj_id=uz_proj.proj_id left join dar on dar.darid=proj_valandos.darid left join pad on dar.paid=pad.paid left join pad_zodynas on pad_zodynas.padzid=pad.paid_v  where dat between '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "' and proj_valandos.proj_id<>0 and proj_valandos.poz = '0' " & IIf(String.IsNullOrWhiteSpace(Me.txtSearchFragment.Text), "", "And " & vbCrLf & "(concat(d_var,' ',d_pav) Like concat('%',@frag,'%') or concat(d_pav,' ',d_var) like concat('%',@frag,'%') or pad_zodynas.pnam like concat('%',@frag,'%') or uz_proj.proj_pavad like concat('%',@frag,'%'))") & " ORDER BY proj_valandos.proj_id, dat, darid, ifnull(nuo,iki) asc"
        Dim searchFragment As String = DBStorage.RCharc(Me.txtSearchFragment.Text)


        Dim eil As Integer = 0
        Dim tt As System.TimeSpan

        ' Every refresh writes the full query text to the log file.
        Log.WriteLogToFile(Me.LogFileFullName, "SQL: " + sql, Nothing, "=====================================" & vbLf & "{0}" & vbLf & "=====================================" & vbLf, "|===================================|")

        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@frag", searchFragment)
                cn.Open()
                ' TimeSpan.MinValue and -1 mean no row has been shown yet, so the first row is
                ' never treated as a duplicate.
                Dim prevTime As TimeSpan = TimeSpan.MinValue
                Dim prevName As String = ""

                Dim prevIO As Integer = -1
                Dim newIO As Integer = 1

                Dim tempName As String = ""
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        ' When both name parts are empty the result is a single space, which
                        ' counts as blank, so redagavimas (the card number of an unmatched pass)
                        ' is used instead.
                        tempName = Me.charc(rdr("d_pav") & "") + " " + Me.charc(rdr("d_var") & "")
                        If String.IsNullOrWhiteSpace(tempName) Then
                            tempName = rdr("redagavimas")
                        End If

                        ' nuo means entry (1) and iki means exit (0). If both are empty, newIO and
                        ' tt keep the values from the previous row.
                        If Convert.ToString(rdr("nuo")) <> "" Then
                            newIO = 1
                            tt = rdr("nuo")
                        ElseIf Convert.ToString(rdr("iki")) <> "" Then
                            newIO = 0
                            tt = rdr("iki")
                        End If

                        ' A row is skipped when it has the same direction and the same non-blank
                        ' name as the last shown row and lies within nudDupDiff minutes of it. A
                        ' value of 0 turns this off.
                        If prevIO > -1 And newIO = prevIO And prevTime <> TimeSpan.MinValue And Me.nudDupDiff.Value > 0 And tempName = prevName And Not String.IsNullOrWhiteSpace(tempName) And Not String.IsNullOrWhiteSpace(prevName) Then

                            ' Example: nudDupDiff 2 and a shown entry at 08:00:00 give a window of
                            ' 07:58 to 08:02, so an entry at 08:01:30 is skipped. Skipped rows do
                            ' not move prevTime, so an entry at 08:03 is shown.
                            Dim minTime As TimeSpan = prevTime.Add(New TimeSpan(0, -1 * Convert.ToInt32(Me.nudDupDiff.Value), 0))
                            Dim maxTime As TimeSpan = prevTime.Add(New TimeSpan(0, Convert.ToInt32(Me.nudDupDiff.Value), 0))

                            If tt >= minTime And tt <= maxTime Then
                                'Bandome rasti ir iskelti pvz duplicates
                                Continue Do
                            End If
                        End If

                        prevIO = newIO
                        prevTime = tt
                        prevName = tempName

                        ' The new row is addressed as Count - 2, which holds while the grid keeps
                        ' its blank new row at the end.
                        dgv.Rows.Add()
                        eil = eil + 1
                        ' The Tag keeps workid, which UpdateInOut uses to find the database row.
                        dgv.Rows(dgv.Rows.Count - 2).Tag = rdr("workid")

                        dgv.Rows(dgv.Rows.Count - 2).Cells("eilnr").Value = eil.ToString
                        dgv.Rows(dgv.Rows.Count - 2).Cells("obj").Value = Me.charc(rdr("proj_pavad") & "")
                        dgv.Rows(dgv.Rows.Count - 2).Cells("padal").Value = Me.charc(rdr("pnam") & "")
                        dgv.Rows(dgv.Rows.Count - 2).Cells("darbuot").Value = Me.charc(rdr("d_pav") & "") + " " + Me.charc(rdr("d_var") & "")
                        dgv.Rows(dgv.Rows.Count - 2).Cells("darid").Value = rdr("darid")
                        dgv.Rows(dgv.Rows.Count - 2).Cells("nuotrauka").Value = rdr("nuotrauka")
                        Dim data As DateTime = CDate(rdr("dat"))
                        dgv.Rows(dgv.Rows.Count - 2).Cells("data").Value = data.ToString("yyyy-MM-dd")
                        dgv.Rows(dgv.Rows.Count - 2).Cells("redagavimas").Value = rdr("redagavimas")

                        ' Entries fill the veiksm column and exits fill isejo; both write their
                        ' time into laikas.
                        If Convert.ToString(rdr("nuo")) <> "" Then
                            dgv.Rows(dgv.Rows.Count - 2).Cells("veiksm").Value = "Atėjo"
                            dgv.Rows(dgv.Rows.Count - 2).Cells("laikas").Value = rdr("nuo")
                        End If
                        If Convert.ToString(rdr("iki")) <> "" Then
                            dgv.Rows(dgv.Rows.Count - 2).Cells("isejo").Value = "Išėjo"
                            dgv.Rows(dgv.Rows.Count - 2).Cells("laikas").Value = rdr("iki")
                        End If

                    Loop
                End Using
            End Using
        End Using


        ' Entries get azure and exits misty rose. A row with both values ends up misty rose
        ' because that check runs last.
        For Each row As DataGridViewRow In dgv.Rows
            Dim i As Integer = row.Index
            If dgv.Rows(i).Cells("veiksm").Value Is "Atėjo" Then
                row.DefaultCellStyle.BackColor = Color.Azure
            End If
            If dgv.Rows(i).Cells("isejo").Value Is "Išėjo" Then
                row.DefaultCellStyle.BackColor = Color.MistyRose
            End If
        Next

        Dim j As Integer
        ' The loop stops before the blank new row. Example: for an unmatched card the name is " ",
        ' which trims to empty, so it becomes darid 0. "0" is then replaced by redagavimas, the
        ' card number.
        For j = 0 To dgv.Rows.Count - 2
            If Trim(dgv.Rows(j).Cells("darbuot").Value) = "" Then
                dgv.Rows(j).Cells("darbuot").Value = dgv.Rows(j).Cells("darid").Value
            End If
            If Trim(dgv.Rows(j).Cells("darbuot").Value) = "0" Then
                dgv.Rows(j).Cells("darbuot").Value = dgv.Rows(j).Cells("redagavimas").Value
            End If
        Next

        dgv.Columns("eilnr").Width = 36

        viso_a()


    End Sub


    ''' <summary>
    ''' Replaces eighteen Western European characters with Lithuanian letters, upper and lower case,
    ''' and leaves everything else unchanged. Callers append "" to reader values, so DBNull arrives
    ''' as an empty string and not as Nothing.
    ''' </summary>
    Function charc(ByVal s As String) As String
        s = s.Replace("Ð", "Š")
        s = s.Replace("ð", "š")
        s = s.Replace("È", "Č")
        s = s.Replace("è", "č")
        s = s.Replace("Ë", "Ė")
        s = s.Replace("ë", "ė")
        s = s.Replace("Û", "Ū")
        s = s.Replace("û", "ū")
        s = s.Replace("Æ", "Ę")
        s = s.Replace("æ", "ę")
        s = s.Replace("Þ", "Ž")
        s = s.Replace("þ", "ž")
        s = s.Replace("Ø", "Ų")
        s = s.Replace("ø", "ų")
        s = s.Replace("Á", "Į")
        s = s.Replace("á", "į")
        s = s.Replace("À", "Ą")
        s = s.Replace("à", "ą")
        Return s
    End Function
    ''' <summary>
    ''' The checked box selects the absent list; otherwise the pass list is reloaded.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        If CheckBox1.Checked Then
            neatvyke()
        Else
            load_info()
        End If
    End Sub

    ''' <summary>
    ''' The settings dialog can change ShowObjectsInMainWindow, so the object list is read again
    ''' afterwards.
    ''' </summary>
    Private Sub NustatymaiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NustatymaiToolStripMenuItem.Click
        Nustatymai.ShowDialog(Me)
        load_object()
    End Sub

    Private Sub calendar_control()

        On Error Resume Next
        Dim d As Integer
        d = DateDiff(DateInterval.Day, DateTimePicker1.Value, DateTimePicker2.Value)
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        calendar_control()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        calendar_control()
    End Sub

    ''' <summary>
    ''' Builds the object list: a "0" entry for all objects, then projects with no order (only for
    ''' the listed codes or when the setting is on), then projects of non-deleted signed orders. A
    ''' proj_id that appears twice makes Dictionary.Add throw.
    ''' </summary>
    Private Sub load_object()


        Dim values As New Dictionary(Of String, String)
        values.Clear()
        values.Add("0", "Visi objektai")

        Dim sqlprisl As String
        sqlprisl = "SELECT proj_id, proj_pavad, isejimas, iejimas from uz_proj where uzid is null and isejimas<>'a'"

        sql = "SELECT proj_pavad, proj_id FROM uz_proj INNER JOIN uz ON uz.uzid=uz_proj.uzid where uz.del_date is null and sut_dt is not null and isejimas<>'a'"

        ' Unassigned projects are read only for these codes or when ShowObjectsInMainWindow is
        ' set.
        If VELRORO_COMPANY = "IXLARO" Or VELRORO_COMPANY = "GALRONIX" Or VELRORO_COMPANY = "LORDERIO" Or VELRORO_COMPANY = "CYMEVIA" Or VELRORO_COMPANY = "BRIDANOR" Or PraejimoKontrole.Default.ShowObjectsInMainWindow Then
            Using cn As New MySqlConnection(Me.ConnectionString)
                Using cmd As New MySqlCommand(sqlprisl, cn)
                    cn.Open()
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()
                        Do While rdr.Read()
                            values.Add(rdr("proj_id"), Me.charc(rdr("proj_pavad") & ""))
                        Loop
                    End Using
                End Using
            End Using
        End If

        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        values.Add(rdr("proj_id"), Me.charc(rdr("proj_pavad") & ""))
                    Loop
                End Using
            End Using
        End Using


    End Sub
    ''' <summary>
    ''' Reads the archived projects, where both iejimas and isejimas are 'a'. On Error Resume Next
    ''' makes any failure, such as a repeated key or a closed connection, carry on silently.
    ''' </summary>
    Private Sub load_arch()
        On Error Resume Next
        Dim sqlprisl As String
        Dim values As New Dictionary(Of String, String)
        values.Clear()
        sqlprisl = "SELECT proj_id, proj_pavad, isejimas, iejimas from uz_proj where iejimas='a' and isejimas='a'"

        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sqlprisl, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        values.Add(rdr("proj_id"), Me.charc(rdr("proj_pavad") & ""))
                    Loop
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Puts the number of non-deleted employees into Label8; viso_n later subtracts from it.
    ''' </summary>
    Private Sub viso_d()
        sql = "SELECT count(darid) as visod FROM dar WHERE del_date is null"
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        Label8.Text = rdr("visod") & ""
                    Loop
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Both bounds use DateTimePicker1, so this counts distinct employees with a poz '0' row on
    ''' that one day and shows the count in Label10.
    ''' </summary>
    Private Sub viso_a()
        sql = "SELECT count(DISTINCT proj_valandos.darid) as atvyko FROM proj_valandos where dat between '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and poz = '0'"

        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        Label10.Text = rdr("atvyko") & ""
                    Loop
                End Using
            End Using
        End Using

        viso_n()
    End Sub

    ''' <summary>
    ''' Counts distinct employees with a non-zero poz on the same day into Label12. It then shows
    ''' those left over in Label14: for example 50 employees, 40 present and 3 otherwise marked give
    ''' 7.
    ''' </summary>
    Private Sub viso_n()
        Dim sk As Integer
        sql = "SELECT count(DISTINCT proj_valandos.darid) as neatvyko FROM proj_valandos where dat between '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and poz <> '0'"
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        Label12.Text = rdr("neatvyko") & ""
                    Loop
                End Using
            End Using
        End Using

        ' Runs only when all three counters hold text; a label with non-numeric text makes CInt
        ' throw.
        If Label8.Text <> "" And Label10.Text <> "" And Label12.Text <> "" Then
            sk = CInt(Label8.Text) - CInt(Label10.Text) - CInt(Label12.Text)
            Label14.Text = sk.ToString
        End If
    End Sub

    ''' <summary>
    ''' Reads non-deleted departments, named through pad_zodynas, behind a "0" entry for all
    ''' departments.
    ''' </summary>
    Private Sub load_paid()
        Dim values As New Dictionary(Of String, String)
        values.Add("0", "Visi padaliniai")

        'Nuskaite padalinius
        sql = "SELECT paid, pnam FROM pad JOIN pad_zodynas ON pad.paid_v=pad_zodynas.padzid WHERE del_date is null"
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        values.Add(rdr("paid"), Me.charc(rdr("pnam") & ""))
                    Loop
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Reads non-deleted employees with a non-empty dask behind a fixed row for all employees with
    ''' darid 0, and sorts the view by full name.
    ''' </summary>
    Private Sub load_darb()
        Dim dt As DataTable = DBStorage.ReadData("select 'Visi' as d_pav,'darbuotojai' as d_var,0 as darid,'****Visi darbuotojai****' as darbuotojas union all SELECT d_pav, d_var, darid, concat(d_pav,' ',d_var) as darbuotojas FROM dar WHERE dask <>'' and del_date is null", "Result")

        Dim fields As New List(Of String)
        fields.Add("darbuotojas")

        DBStorage.CorrectData(dt, fields, False, True)
        dt.DefaultView.Sort = "darbuotojas asc"
    End Sub


    ''' <summary>
    ''' Widens a combo box's drop-down to fit its widest item, adding the scroll bar width when
    ''' there are more items than MaxDropDownItems. It never narrows the current width. Example:
    ''' width 100 and an item measuring 140 with a 17-pixel scroll bar gives 157. The return value
    ''' is always False.
    ''' </summary>
    Public Shared Function AdjustComboBoxWidth(ByVal sender As Object)
        Dim senderComboBox As ComboBox = DirectCast(sender, ComboBox)
        Dim maxWidth As Integer = senderComboBox.DropDownWidth
        Dim g As Graphics = senderComboBox.CreateGraphics()
        Dim itemFont As Font = senderComboBox.Font
        Dim vertScrollBarWidth As Integer = If((senderComboBox.Items.Count > senderComboBox.MaxDropDownItems), SystemInformation.VerticalScrollBarWidth, 0)
        Dim newWidth As Integer

        For i As Integer = 0 To senderComboBox.Items.Count - 1
            Dim s As String = senderComboBox.GetItemText(senderComboBox.Items(i))
            newWidth = CInt(g.MeasureString(s, itemFont).Width) + vertScrollBarWidth
            If maxWidth < newWidth Then
                maxWidth = newWidth
            End If
        Next
        g.Dispose()
        senderComboBox.DropDownWidth = maxWidth
        Return False

    End Function

    ''' <summary>
    ''' In absent mode the date picker is disabled, so the list stays on the date it held when the
    ''' box was checked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            DateTimePicker1.Enabled = False
            neatvyke()
        Else
            DateTimePicker1.Enabled = True
            load_info()
        End If
    End Sub

    ''' <summary>
    ''' Lists every non-deleted employee except darid 1 as absent, optionally only those whose
    ''' department name contains the search text. It then removes those with a poz '0' row on
    ''' DateTimePicker1's date and numbers the rows that are left.
    ''' </summary>
    Private Sub neatvyke()

        dgv.Rows.Clear()

        If Not String.IsNullOrWhiteSpace(txtSearchFragment.Text) Then
            ' Grouping by darid gives one row per employee even when the department joins would
            ' repeat it.
            sql = "select dar.darid, d_pav, d_var, pnam from dar left join pad on dar.paid=pad.paid left join pad_zodynas on pad_zodynas.padzid=pad.paid_v  where dar.del_date is null and pad_zodynas.pnam like concat('%',@frag,'%') group by dar.darid "
        Else
            sql = "select dar.darid, d_pav, d_var, pnam from dar left join pad on dar.paid=pad.paid left join pad_zodynas on pad_zodynas.padzid=pad.paid_v  where dar.del_date is null group by dar.darid "
        End If

        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@frag", txtSearchFragment.Text)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        If rdr("darid") <> "1" Then
                            dgv.Rows.Add()
                            dgv.Rows(dgv.Rows.Count - 2).Cells("padal").Value = Me.charc(rdr("pnam") & "")
                            dgv.Rows(dgv.Rows.Count - 2).Cells("darbuot").Value = Me.charc(rdr("d_pav") & "") & " " & Me.charc(rdr("d_var") & "")
                            dgv.Rows(dgv.Rows.Count - 2).Cells("darid").Value = rdr("darid")
                            dgv.Rows(dgv.Rows.Count - 2).Cells("data").Value = DateTimePicker1.Value.ToShortDateString
                            dgv.Rows(dgv.Rows.Count - 2).Cells("veiksm").Value = "Neatvyko"
                        End If
                    Loop
                End Using
            End Using
        End Using

        ' Any row with poz '0' on that day counts as present, whatever its project.
        sql = "SELECT darid, proj_pavad FROM proj_valandos left join uz_proj on uz_proj.proj_id=proj_valandos.proj_id where dat = '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and poz = '0'"
        Using cn As New MySqlConnection(Me.ConnectionString)
            Using cmd As New MySqlCommand(sql, cn)
                cn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        Dim i As Integer
                        ' Each returned darid is compared with every grid row except the blank new
                        ' row, and matching rows are removed.
                        For i = 0 To dgv.Rows.Count - 2
                            If dgv.Rows(i).Cells("darid").Value = rdr("darid") Then
                                dgv.Rows.RemoveAt(i)
                            End If
                        Next
                    Loop
                End Using
            End Using
        End Using

        ' Numbers the remaining rows from 1, skipping the blank new row.
        For i As Integer = 0 To dgv.Rows.Count - 2
            dgv.Rows(i).Cells("eilnr").Value = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Writes the grid as tab-separated text in the system's default encoding to exp.xls in the
    ''' start-up folder. The first line holds the header texts and each grid row follows, the blank
    ''' new row included. The user can then open the file with its associated program.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        dgridViewTods(dgv)
        Dim strFilePath As String = Application.StartupPath & "/exp.xls"

        ' File.Create replaces an existing export of the same name.
        Dim swExport As New System.IO.StreamWriter(System.IO.File.Create(strFilePath), System.Text.Encoding.Default)

        Dim drow As DataRow
        Dim stOutput As String = String.Empty
        Dim i As Integer
        Me.Refresh()
        For i = 0 To ds.Tables(0).Columns.Count - 1
            stOutput += ds.Tables(0).Columns(i).Caption & Chr(9)
        Next
        stOutput += vbCrLf
        swExport.Write(stOutput)
        swExport.Flush()

        ' Cell values go out through ToString, so a tab or line break inside a value shifts the
        ' columns of that line.
        For Each drow In ds.Tables(0).Rows
            stOutput = ""
            For i = 0 To ds.Tables(0).Columns.Count - 1
                stOutput += drow(i).ToString() & Chr(9)
            Next
            stOutput += vbCrLf
            swExport.Write(stOutput)
            swExport.Flush()
        Next
        swExport.Close()
        Dim iResult As Integer = MsgBox("Išeksportuota sėkmingai. Ar norite atidaryti?", MsgBoxStyle.YesNo, "Eksportas")
        If iResult = vbYes Then
            Process.Start(strFilePath)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ds as one table with a column for each grid column, named by its header text; two
    ''' columns with the same header text make Columns.Add throw. Every grid row, including the
    ''' blank new row, is copied cell by cell by index.
    ''' </summary>
    Private Function dgridViewTods(ByVal dgv As System.Windows.Forms.DataGridView) As DataSet 'Konvertuoja dgv į data
        ds.Tables.Clear()
        Dim dataColumn1 As DataColumn
        ds.Tables.Add("Invoices")
        ds.Tables("Invoices").Columns.Clear()
        For Each dgvc As DataGridViewColumn In dgv.Columns
            dataColumn1 = New DataColumn(dgvc.HeaderText)
            ds.Tables("Invoices").Columns.Add(dataColumn1)
        Next

        Dim dr As DataRow
        For i As Integer = 0 To dgv.Rows.Count - 1
            dr = ds.Tables("Invoices").Rows.Add()
            For Each dgvc1 As DataGridViewColumn In dgv.Columns
                dr(dgvc1.Index) = dgv.Rows(i).Cells(dgvc1.Index).Value
            Next
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Checking the box shows archived objects; clearing it reloads the current ones.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            Call load_arch()
        Else
            Call load_object()
        End If

    End Sub

    ''' <summary>
    ''' Rows from the absent list have no nuotrauka, so their window opens empty.
    ''' </summary>
    Private Sub dgv_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellContentDoubleClick
        Dim frm As New Foto()

        ' Rows from the absent list have no nuotrauka; they open an empty window.
        picName = Convert.ToString(dgv.Rows(dgv.CurrentRow.Index).Cells("nuotrauka").Value)
        frm.Show()
    End Sub

    ''' <summary>
    ''' Adds each digit times its power of two, starting from the right. For example "1011" gives
    ''' 1+2+0+8 = 11. An empty string gives 0.
    ''' </summary>
    Function BinaryToDecimal(Binary As String) As Double
        Dim y As Long
        For y = 1 To Len(Binary)
            BinaryToDecimal = BinaryToDecimal + (Mid(Binary, Len(Binary) - y + 1, 1) * (2 ^ (y - 1)))
        Next y
    End Function

    ''' <summary>
    ''' Converts through a binary string. For example "FF" gives "11111111" and then 255.
    ''' </summary>
    Function HexToDecimal(HexVal As String) As Double
        Dim x As String
        x = HextoBinary(HexVal)
        If x = "01011110101101010010" Then
            MsgBox("OK")
        End If
        HexToDecimal = BinaryToDecimal(x)
    End Function

    ''' <summary>
    ''' Recursive: converts all digits but the last, then appends the last digit's four bits. An
    ''' empty string makes Mid throw. A non-hex digit maps to Nothing and is dropped, so "1G" gives
    ''' "0001".
    ''' </summary>
    Function HextoBinary(HexVal As String) As String
        Dim x As String
        If Len(HexVal) = 1 Then
            x = Hex_MAP_BIN(HexVal)
            If x <> "" Then
                HextoBinary = x
            End If
        Else
            x = HextoBinary(Mid(HexVal, 1, Len(HexVal) - 1)) & HextoBinary(Mid(HexVal, Len(HexVal), 1))
            HextoBinary = x
        End If
    End Function

    ''' <summary>
    ''' UCase makes the lookup accept lower-case digits; anything else returns Nothing.
    ''' </summary>
    Function Hex_MAP_BIN(HexVal As String) As String
        Select Case UCase(HexVal)
            Case "0"
                Hex_MAP_BIN = "0000"
            Case "1"
                Hex_MAP_BIN = "0001"
            Case "2"
                Hex_MAP_BIN = "0010"
            Case "3"
                Hex_MAP_BIN = "0011"
            Case "4"
                Hex_MAP_BIN = "0100"
            Case "5"
                Hex_MAP_BIN = "0101"
            Case "6"
                Hex_MAP_BIN = "0110"
            Case "7"
                Hex_MAP_BIN = "0111"
            Case "8"
                Hex_MAP_BIN = "1000"
            Case "9"
                Hex_MAP_BIN = "1001"
            Case "A"
                Hex_MAP_BIN = "1010"
            Case "B"
                Hex_MAP_BIN = "1011"
            Case "C"
                Hex_MAP_BIN = "1100"
            Case "D"
                Hex_MAP_BIN = "1101"
            Case "E"
                Hex_MAP_BIN = "1110"
            Case "F"
                Hex_MAP_BIN = "1111"
        End Select
    End Function

    Private Sub btnAtejo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtejo.Click
        UpdateInOut(True)
    End Sub

    Private Sub btnIsejo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIsejo.Click
        UpdateInOut(False)
    End Sub

    ''' <summary>
    ''' Makes the selected pass an entry (Input True) or an exit by moving its time into nuo or iki
    ''' and clearing the other, matched by the workid in the row Tag. Example: True, "08:00:00" and
    ''' workid 15 give "update proj_valandos set nuo = '08:00:00', iki = null where workid = '15'".
    ''' The grid cells change even when there is no workid and nothing is saved.
    ''' </summary>
    Private Sub UpdateInOut(ByVal Input As Boolean)
        Dim id As String = ""
        If Me.dgv.SelectedCells.Count = 0 Then Exit Sub
        Dim laikas As String = Convert.ToString(dgv.Rows(dgv.SelectedCells(0).RowIndex).Cells("laikas").Value)

        If Me.dgv.SelectedCells.Count > 0 Then
            id = Me.dgv.Rows(dgv.SelectedCells(0).RowIndex).Tag
        End If

        If Not String.IsNullOrWhiteSpace(id) Then
            ' The placeholders are filled in the order {0}, {1}, {3}, {2}, so argument 3 is the
            ' column to clear. Both values go through MySqlHelper.EscapeString.
            Dim sql As String = String.Format("update proj_valandos set {0} = '{1}', {3} = null where workid = '{2}'", IIf(Input, "nuo", "iki"), MySqlHelper.EscapeString(laikas), MySqlHelper.EscapeString(id), IIf(Input, "iki", "nuo"))
            DBStorage.ExecuteAction(sql)
        End If

        If Input Then
            dgv.Rows(dgv.SelectedCells(0).RowIndex).Cells("veiksm").Value = "Atėjo"
            dgv.Rows(dgv.SelectedCells(0).RowIndex).Cells("isejo").Value = ""
        Else
            dgv.Rows(dgv.SelectedCells(0).RowIndex).Cells("isejo").Value = "Išėjo"
            dgv.Rows(dgv.SelectedCells(0).RowIndex).Cells("veiksm").Value = ""
        End If
        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' The dialog gets both the control data and register connection strings along with the company
    ''' code.
    ''' </summary>
    Private Sub tsmiDataCheck_Click(sender As Object, e As EventArgs) Handles tsmiDataCheck.Click
        Dim Form As frmDataCheck = New frmDataCheck(Me.ControlDataConnectionString, DBStorage.ConnectionString, VELRORO_COMPANY)
        Form.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Creates three helper tables and one view when no table of that name is found in
    ''' information_schema. The view lists non-deleted employees with no entry today. Start time,
    ''' allowed delay and mail recipients come from the employee's own setting, else the
    ''' department's, else the project's. It also gives the latest allowed start, the differences
    ''' from now and any mail already sent.
    ''' </summary>
    Private Sub CheckDBObjects()
        Dim dt As DataTable = DBStorage.ReadData("select table_name from information_schema.tables where table_name = 'darbo_pradzia'", "Result")

        If dt.Rows.Count = 0 Then
            DBStorage.ExecuteAction("CREATE TABLE `darbo_pradzia` (
	                        `objekto_tipas` ENUM('1','2','3') NOT NULL COMMENT '1 - projektas, 2 - padalinys, 3 - darbuotojas',
	                        `objekto_id` INT(11) NOT NULL DEFAULT '0',
	                        `pradzia` TIME NOT NULL DEFAULT '00:00:00' COMMENT 'Kada prasideda objekto darbas',
	                        `leistinas_velavimas` TIME NOT NULL DEFAULT '00:00:00' COMMENT 'Kiek laiko galima veluoti',
	                        `gavejai` VARCHAR(1024) NOT NULL COMMENT 'Kam siusti laiskus, jei veluojama',
	                        PRIMARY KEY (`objekto_tipas`, `objekto_id`)
                        )
                        COMMENT='Projektu, padaliniu ir darbuotoju darbo pradzios, leistini velavimo laikai bei gavejai del velavimo.'
                        COLLATE='latin1_swedish_ci'
                        ENGINE=InnoDB
                        ;
                        ")
        End If

        ' Stores which late-start mails were sent, one per date, employee and project.
        dt = DBStorage.ReadData("select table_name from information_schema.tables where table_name = 'velavimu_laiskai'", "Result")

        If dt.Rows.Count = 0 Then
            DBStorage.ExecuteAction("CREATE TABLE `velavimu_laiskai` (
	                                `dat` DATE NOT NULL,
	                                `darid` INT(11) NOT NULL,
	                                `proj_id` INT(11) NOT NULL,
	                                `gavejai` VARCHAR(1024) NOT NULL,
	                                PRIMARY KEY (`dat`, `darid`, `proj_id`)
                                )
                                COLLATE='latin1_swedish_ci'
                                ENGINE=InnoDB
                                ;
                                ")
        End If

        ' Holds one time value for each project, date and employee.
        dt = DBStorage.ReadData("select table_name from information_schema.tables where table_name = 'proj_valandos_paskirstymai'", "Result")

        If dt.Rows.Count = 0 Then
            DBStorage.ExecuteAction("CREATE TABLE `proj_valandos_paskirstymai` (
	                                `proj_id` INT(11) NOT NULL,
	                                `dat` DATE NOT NULL,
	                                `darid` INT(11) NOT NULL,
	                                `laikas` TIME NULL DEFAULT NULL,
	                                PRIMARY KEY (`proj_id`, `dat`, `darid`)
                                )
                                ENGINE=InnoDB
                                ;")
        End If

        ' The view is created last because it reads darbo_pradzia and velavimu_laiskai.
        dt = DBStorage.ReadData("select table_name from information_schema.tables where table_name = 'darbu_pradzios_velavimai'", "Result")

        If dt.Rows.Count = 0 Then
            Dim userData As DataTable = DBStorage.ReadData("SELECT CURRENT_USER();", "Result")

            If userData.Rows.Count > 0 Then
                ' CURRENT_USER() is split at '@' into user and host, each wrapped in backquotes
                ' for DEFINER. For example "app@%" gives `app`@`%`.
                Dim parts As String() = CStr(userData.Rows(0).Item(0)).Split("@"c)

                DBStorage.ExecuteAction(String.Format("CREATE ALGORITHM=UNDEFINED DEFINER={0} SQL SECURITY DEFINER VIEW `darbu_pradzios_velavimai` AS select ifnull(`proj_valandos`.`dat`,date_format(now(),'%Y-%m-%d')) AS `dat`,ifnull(`proj_valandos`.`proj_id`,0) AS `proj_id`,`dar`.`darid` AS `darid`,`dar`.`d_var` AS `d_var`,`dar`.`d_pav` AS `d_pav`,`padz`.`pnam` AS `pnam`,`uz_proj`.`proj_pavad` AS `proj_pavad`,`proj_valandos`.`nuo` AS `nuo`,`projs`.`pradzia` AS `ProjektoPradzia`,`projs`.`leistinas_velavimas` AS `ProjektoVelavimas`,`projs`.`gavejai` AS `ProjektoGavejai`,`plants`.`pradzia` AS `PadPradzia`,`plants`.`leistinas_velavimas` AS `PadVelavimas`,`plants`.`gavejai` AS `PadGavejai`,`workers`.`pradzia` AS `DarbPradzia`,`workers`.`leistinas_velavimas` AS `DarbVelavimas`,`workers`.`gavejai` AS `DarbGavejai`,(case when (`workers`.`pradzia` is not null) then `workers`.`pradzia` else (case when (`plants`.`pradzia` is not null) then `plants`.`pradzia` else `projs`.`pradzia` end) end) AS `pradzia`,(case when (`workers`.`leistinas_velavimas` is not null) then `workers`.`leistinas_velavimas` else (case when (`plants`.`leistinas_velavimas` is not null) then `plants`.`leistinas_velavimas` else `projs`.`leistinas_velavimas` end) end) AS `leistinas_velavimas`,(case when (`workers`.`gavejai` is not null) then `workers`.`gavejai` else (case when (`plants`.`gavejai` is not null) then `plants`.`gavejai` else `projs`.`gavejai` end) end) AS `gavejai`,addtime((case when (`workers`.`pradzia` is not null) then `workers`.`pradzia` else (case when (`plants`.`pradzia` is not null) then `plants`.`pradzia` else `projs`.`pradzia` end) end),(case when (`workers`.`leistinas_velavimas` is not null) then `workers`.`leistinas_velavimas` else (case when (`plants`.`leistinas_velavimas` is not null) then `plants`.`leistinas_velavimas` else `projs`.`leistinas_velavimas` end) end)) AS `veliausia_pradzia`,time_format(timediff(addtime((case when (`workers`.`pradzia` is not null) then `workers`.`pradzia` else (case when (`plants`.`pradzia` is not null) then `plants`.`pradzia` else `projs`.`pradzia` end) end),(case when (`workers`.`leistinas_velavimas` is not null) then `workers`.`leistinas_velavimas` else (case when (`plants`.`leistinas_velavimas` is not null) then `plants`.`leistinas_velavimas` else `projs`.`leistinas_velavimas` end) end)),date_format(now(),'%H:%i:%s')),'%H:%i') AS `skirtumas_nuo_leistino_velavimo`,time_format(timediff((case when (`workers`.`pradzia` is not null) then `workers`.`pradzia` else (case when (`plants`.`pradzia` is not null) then `plants`.`pradzia` else `projs`.`pradzia` end) end),date_format(now(),'%H:%i:%s')),'%H:%i') AS `skirtumas_nuo_pradzios`,`laiskai`.`gavejai` AS `GaveGavejai` from ((((((((`dar` left join `pad` on((`pad`.`paid` = `dar`.`paid`))) left join `pad_zodynas` `padz` on((`padz`.`padzid` = `pad`.`paid_v`))) left join `proj_valandos` on(((`dar`.`darid` = `proj_valandos`.`darid`) and proj_valandos.nuo is not null and (`proj_valandos`.`dat` = date_format(now(),'%Y-%m-%d'))))) left join `uz_proj` on((`uz_proj`.`proj_id` = `proj_valandos`.`proj_id`))) left join `darbo_pradzia` `projs` on(((`projs`.`objekto_tipas` = '1') and (`projs`.`objekto_id` = `uz_proj`.`proj_id`)))) left join `darbo_pradzia` `plants` on(((`plants`.`objekto_tipas` = '2') and (`plants`.`objekto_id` = `dar`.`paid`)))) left join `darbo_pradzia` `workers` on(((`workers`.`objekto_tipas` = '3') and (`workers`.`objekto_id` = `dar`.`darid`)))) left join `velavimu_laiskai` `laiskai` on(((`laiskai`.`dat` = ifnull(`proj_valandos`.`dat`,date_format(now(),'%Y-%m-%d'))) and (`laiskai`.`darid` = `dar`.`darid`) and (`laiskai`.`proj_id` = ifnull(`proj_valandos`.`proj_id`,0))))) where (isnull(`proj_valandos`.`nuo`) and ((case when (`workers`.`pradzia` is not null) then `workers`.`pradzia` else (case when (`plants`.`pradzia` is not null) then `plants`.`pradzia` else `projs`.`pradzia` end) end) is not null)) and dar.del_date is null", "`" + parts(0) + "`@`" + parts(1) + "`"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the working start times dialog modally.
    ''' </summary>
    Private Sub tsmiWorkingTimeStart_Click(sender As Object, e As EventArgs) Handles tsmiWorkingTimeStart.Click
        Dim Form As frmWorkTimes = New frmWorkTimes
        Form.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same refresh as the button.
    ''' </summary>
    Private Sub txtSearchFragment_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearchFragment.KeyPress
        If e.KeyChar = vbCr Then
            btnRefresh_Click(btnRefresh, New EventArgs())
        End If
    End Sub
End Class
