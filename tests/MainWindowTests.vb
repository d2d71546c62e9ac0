Imports Registras

''' <summary>
''' The main window's jobs: the pass list, the absent list, marking passes, export, archive, and
''' LORDERIO's copy of new card-reader events.
''' </summary>
Public Class MainWindowTests
    Inherits Harness

    ''' <summary>
    ''' Today's date in the form that the inserted pass rows and the exported date column both use.
    ''' </summary>
    Private Shared ReadOnly Today As String = Date.Today.ToString("yyyy-MM-dd")

    ''' <summary>
    ''' Inserts one pass straight into proj_valandos. Column picks the time field, nuo for arrival
    ''' or iki for departure, and Day defaults to today. Arguments are placed into the SQL text as
    ''' they are, inside single quotes.
    ''' </summary>
    Private Shared Sub Pass(DarID As Integer, ProjectID As Integer, Column As String, Time As String, Optional Day As String = Nothing, Optional Poz As String = "0", Optional Card As String = "")
        Exec(String.Format("insert into proj_valandos (dat, proj_id, darid, {0}, poz, redagavimas) values ('{1}', {2}, {3}, '{4}', '{5}', '{6}')", Column, If(Day, Today), ProjectID, DarID, Time, Poz, Card))
    End Sub

    <Test>
    Public Sub RefreshListsPassesWithoutDuplicatesWithColoursNamesAndCounts()
        For Each Time In {"08:00", "08:01", "08:02", "08:03"}
            Pass(2, 1, "nuo", Time)
        Next
        Pass(2, 1, "iki", "17:00")
        ' Staff 0 with card 777 has no name, so the card fills the name column, under Projektas B.
        Pass(0, 2, "nuo", "09:00", Card:="777")
        ' Staff 3's Poz 1 row, staff 3's five-day-old row and the project 0 row are all absent
        ' from the expected four grid rows.
        Pass(3, 1, "nuo", "08:00", Poz:="1")
        Pass(3, 1, "nuo", "08:00", Day:=Date.Today.AddDays(-5).ToString("yyyy-MM-dd"))
        Pass(2, 0, "nuo", "08:00")
        Dim Main As Form1 = Start("IXLARO")
        ' Worked case: 08:01 and 08:02 are within 2 minutes of 08:00 and are hidden. 08:02 falls
        ' exactly on the limit and is still hidden. 08:03 is compared with 08:00, the last shown
        ' arrival, not with the hidden 08:02, so it is listed.
        Main.nudDupDiff.Value = 2
        RefreshToday(Main)

        ' Within 2 minutes of the last shown arrival, 08:01 and 08:02 are hidden.
        Assert.That(Column(Main.dgv, "laikas"), [Is].EqualTo({"08:00:00", "08:03:00", "17:00:00", "09:00:00"}))
        Assert.That(Column(Main.dgv, "darbuot"), [Is].EqualTo({"Petraitis Jonas", "Petraitis Jonas", "Petraitis Jonas", "777"}))
        Assert.That(Column(Main.dgv, "obj"), [Is].EqualTo({"Objektas A", "Objektas A", "Objektas A", "Projektas B"}))
        ' Only the 17:00 departure row is MistyRose; the arrival rows are Azure.
        Assert.That(Main.dgv.Rows.Cast(Of DataGridViewRow).Take(4).Select(Function(Row) Row.DefaultCellStyle.BackColor), [Is].EqualTo({Color.Azure, Color.Azure, Color.MistyRose, Color.Azure}))
        Assert.That({Main.Label8.Text, Main.Label10.Text, Main.Label12.Text, Main.Label14.Text}, [Is].EqualTo({"3", "2", "1", "0"}))
        ' The logged path holds backslashes, which are swapped for slashes before reading the
        ' file. The refresh must have logged its photo query.
        StringAssert.Contains("SQL: SELECT nuotrauka", IO.File.ReadAllText(Main.LogFileFullName.Replace("\", "/")))
    End Sub

    <Test>
    Public Sub SearchWithRealLettersFindsStoredNames()
        Pass(2, 1, "nuo", "08:00")
        Pass(3, 1, "nuo", "08:10")
        Dim Main As Form1 = Start("IXLARO")
        ' The fragment uses real Lithuanian letters. It must match only staff 3's stored name, not
        ' Petraitis Jonas, and bring its department Sandėlis.
        Main.txtSearchFragment.Text = "Šimk"
        RefreshToday(Main)

        Assert.That(Column(Main.dgv, "darbuot"), [Is].EqualTo({"Šimkus Ona"}))
        Assert.That(Column(Main.dgv, "padal"), [Is].EqualTo({"Sandėlis"}))
    End Sub

    <Test>
    Public Sub AbsentListLeavesOutArrivedStaffAndAdministrator()
        Pass(2, 1, "nuo", "08:00")
        Dim Main As Form1 = Start("IXLARO")
        Main.DateTimePicker1.Value = Date.Today
        ' Ticking CheckBox1 switches the grid to the absent list with no refresh call. Of the
        ' three staff, Petraitis Jonas arrived and the administrator is left out, so one row
        ' remains, numbered 1.
        Main.CheckBox1.Checked = True

        Assert.That(Column(Main.dgv, "darbuot"), [Is].EqualTo({"Šimkus Ona"}))
        Assert.That(Column(Main.dgv, "veiksm"), [Is].EqualTo({"Neatvyko"}))
        Assert.That(Column(Main.dgv, "eilnr"), [Is].EqualTo({"1"}))
    End Sub

    <Test>
    Public Sub MarkingRowChangesItsPassBetweenArrivalAndDeparture()
        Pass(2, 1, "nuo", "08:00")
        Dim Main As Form1 = Start("IXLARO")
        RefreshToday(Main)
        Main.dgv.CurrentCell = Main.dgv.Rows(0).Cells("laikas")

        ' The time moves from nuo to iki and nuo becomes null, shown as '-'. The grid row follows,
        ' with veiksm emptied and isejo reading Išėjo. btnAtejo then moves it back.
        Main.btnIsejo.PerformClick()
        Assert.That(Rows("select ifnull(nuo, '-') as nuo, iki from proj_valandos")(0).ItemArray, [Is].EqualTo({"-", New TimeSpan(8, 0, 0)}))
        Assert.That({Main.dgv.Rows(0).Cells("veiksm").Value, Main.dgv.Rows(0).Cells("isejo").Value}, [Is].EqualTo({"", "Išėjo"}))

        Main.btnAtejo.PerformClick()
        Assert.That(Rows("select nuo, ifnull(iki, '-') as iki from proj_valandos")(0).ItemArray, [Is].EqualTo({New TimeSpan(8, 0, 0), "-"}))

        ' An absent row changes just in the grid; with no cell picked nothing changes.
        Main.CheckBox1.Checked = True
        Main.dgv.CurrentCell = Main.dgv.Rows(0).Cells("darbuot")
        Main.btnAtejo.PerformClick()
        Main.dgv.ClearSelection()
        Main.btnIsejo.PerformClick()
        Assert.That(Column(Main.dgv, "veiksm"), [Is].EqualTo({"Atėjo"}))
    End Sub

    <Test>
    Public Sub ExportWritesGridAsTabSeparatedText()
        Pass(2, 1, "nuo", "08:00")
        Dim Main As Form1 = Start("IXLARO")
        RefreshToday(Main)
        ' A No reply is queued for the question the export asks. Afterwards the only recorded
        ' message is "Eksportas".
        Answers.Enqueue(DialogResult.No)

        Main.Button2.PerformClick()

        ' exp.xls holds tab-separated text, read in the system default encoding. Each header cell,
        ' the last one included, is followed by a tab.
        Dim Lines As String() = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "exp.xls"), Text.Encoding.Default)
        Assert.That(Lines(0), [Is].EqualTo("Eil. Nr.	Objektas	Padalinys	Darbuotojas	Data	Atėjo	Išėjo	Laikas	darid	redagavimas	Foto	"))
        ' StartsWith is used because the cells after darid, card and photo, are not fixed by this
        ' test.
        StringAssert.StartsWith("1	Objektas A	Gamyba	Petraitis Jonas	" & Today & "	Atėjo		08:00:00	2	", Lines(1))
        Assert.That(Messages, [Is].EqualTo({"Eksportas"}))
    End Sub

    <Test>
    Public Sub ArchiveCheckboxReadsArchivedAndActiveObjects()
        ' The setting is set before Start. Ticking and unticking the archive box must run both
        ' reads and end unchecked.
        Registras.PraejimoKontrole.Default.ShowObjectsInMainWindow = True
        Dim Main As Form1 = Start("IXLARO")

        Main.CheckBox2.Checked = True
        Main.CheckBox2.Checked = False

        Assert.That(Main.CheckBox2.Checked, [Is].False)
    End Sub

    <Test>
    Public Sub LorderioStartCopiesNewEventsWithDecodedCards()
        ' No catalogue_login row: the company comes from the command line. Event 2, the last one
        ' handled, has no card.
        Exec("insert into proj_valandos (proj_id, veiksmas, redagavimas) values (0, 'check', '2')")
        ' The check row marks event 2 as the last one handled. So the 07:00 event and the cardless
        ' 09:00 event are not copied, and the next three are copied in order.
        ControlPass(W701s, "07:00", "1", "4660:22136")
        ControlPass(W701s, "09:00", "1", "")
        ControlPass(W701s, "08:00", "1", "4660:22136")
        ControlPass(W701s, "17:00", "2", "4660:22136")
        ControlPass(W701s, "10:00", "1", "1:2")

        Start()

        ' "4660:22136" matches staff 2. "1:2" matches no staff, so it is copied with darid 0 and
        ' its stored number. Afterwards the check row must hold 5, the last event copied.
        Assert.That(Texts("select concat_ws(' ', darid, ifnull(nuo, iki), veiksmas, redagavimas) from proj_valandos where veiksmas <> 'check' order by workid"), [Is].EqualTo({"2 08:00:00 1 2018915346", "2 17:00:00 2 2018915346", "0 10:00:00 1 33554688"}))
        Assert.That(Rows("select redagavimas from proj_valandos where veiksmas = 'check'")(0)(0), [Is].EqualTo("5"))
    End Sub

    <Test>
    Public Sub FailedControlLoadIsLoggedAndStartGoesOn()
        ' Renaming the control event table makes BRIDANOR's load fail. The Finally block renames
        ' it back even when an assertion fails, so later tests find it.
        Exec("rename table sys_event_log to sys_event_log_old", Pk)
        Try
            Dim Main As Form1 = Start("BRIDANOR")

            ' The failure shows one ":(" message and is logged, yet the window still opens and
            ' reads a staff count of 3.
            Assert.That(Messages, [Is].EqualTo({":("}))
            StringAssert.Contains("Error loading control data!", IO.File.ReadAllText(Main.LogFileFullName.Replace("\", "/")))
            Assert.That(Main.Visible And Main.Label8.Text = "3", [Is].True)
        Finally
            Exec("rename table sys_event_log_old to sys_event_log", Pk)
        End Try
    End Sub
End Class
