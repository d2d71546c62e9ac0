Imports Registras

''' <summary>
''' The settings window (menu "Nustatymai"): objects, projects and the archive.
''' </summary>
Public Class SettingsTests
    Inherits Harness

    ''' <summary>
    ''' Starts as IXLARO and runs Work inside the settings dialog opened from the menu. Tests copy
    ''' what they check into outer variables.
    ''' </summary>
    Private Sub InSettings(Work As Action(Of Nustatymai))
        Dim Main As Form1 = Start("IXLARO")
        Dialog(Sub() Main.NustatymaiToolStripMenuItem.PerformClick(), Work)
    End Sub

    ''' <summary>
    ''' Finds the row whose proj cell equals Name, makes it current and raises the click handler a
    ''' user's click would run. A missing Name gives index -1, which fails at Rows.
    ''' </summary>
    Private Shared Sub Pick(Settings As Nustatymai, Name As String)
        Dim Index As Integer = Array.IndexOf(Column(Settings.dg2, "proj"), Name)
        Settings.dg2.CurrentCell = Settings.dg2.Rows(Index).Cells("proj")
        Raise(Settings, "dg2_CellClick", New DataGridViewCellEventArgs(0, Index))
    End Sub

    ''' <summary>
    ''' Null fields join as empty text. So Projektas B, with no entry or exit, reads "Projektas B
    ''' PBË", with three spaces.
    ''' </summary>
    Private Shared Function Project(ID As Integer) As String
        Return String.Join(" ", Rows("select proj_pavad, iejimas, isejimas, proj_pavad_t from uz_proj where proj_id = " & ID)(0).ItemArray)
    End Function

    <Test>
    Public Sub ListShowsObjectsProjectsAndArchiveInTheirColours()
        Dim Listed As String() = Nothing, Colours As Color() = Nothing
        InSettings(Sub(Settings)
                       ' With the archive shown, three rows are listed: the object MistyRose, the
                       ' project Azure and the archived object LightSkyBlue.
                       Settings.chkShowArchive.Checked = True
                       Listed = Column(Settings.dg2, "proj")
                       Colours = Settings.dg2.Rows.Cast(Of DataGridViewRow).Take(3).Select(Function(Row) Row.DefaultCellStyle.BackColor).ToArray()
                   End Sub)

        Assert.That(Listed, [Is].EqualTo({"Objektas A", "Projektas B", "Senas objektas"}))
        Assert.That(Colours, [Is].EqualTo({Color.MistyRose, Color.Azure, Color.LightSkyBlue}))
    End Sub

    <Test>
    Public Sub NewObjectIsSavedWithoutContract()
        InSettings(Sub(Settings)
                       ' Button1 starts a blank entry. The saved row must have a null uzid, and
                       ' one ":)" message must follow.
                       Settings.Button1.PerformClick()
                       Settings.txtFullName.Text = "Naujas"
                       Settings.txtEntry.Text = "5"
                       Settings.txtExit.Text = "6"
                       Settings.btnSave.PerformClick()
                   End Sub)

        Assert.That(Rows("select count(*) from uz_proj where proj_pavad = 'Naujas' and iejimas = '5' and isejimas = '6' and uzid is null")(0)(0), [Is].EqualTo(1))
        Assert.That(Messages, [Is].EqualTo({":)"}))
    End Sub

    <Test>
    Public Sub UpdateRenamesObjectButKeepsProjectName()
        InSettings(Sub(Settings)
                       ' Objektas A is renamed and its entry set to 7. Its exit 2 and short name
                       ' OA must stay as stored.
                       Pick(Settings, "Objektas A")
                       Settings.txtFullName.Text = "Sandėlis Vilniuje"
                       Settings.txtEntry.Text = "7"
                       Settings.btnSave.PerformClick()
                       ' For a project the name box is read-only, so only the short name is saved.
                       ' Its entry and exit stay null.
                       Pick(Settings, "Projektas B")
                       Assert.That(Settings.txtFullName.ReadOnly, [Is].True)
                       Settings.txtTrump.Text = "PBĖ"
                       Settings.btnSave.PerformClick()
                       Assert.That(Column(Settings.dg2, "proj"), Does.Contain("Sandėlis Vilniuje"))
                       ' Typed after a save with no row picked: no row is updated.
                       Settings.txtFullName.Text = "Klaida"
                       Settings.txtEntry.Text = "9"
                       Settings.btnSave.PerformClick()
                   End Sub)

        ' The stored name reads with ë where ė was typed, and the short name PBĖ reads as PBË.
        Assert.That(Project(1), [Is].EqualTo("Sandëlis Vilniuje 7 2 OA"))
        Assert.That(Project(2), [Is].EqualTo("Projektas B   PBË"))
    End Sub

    <Test>
    Public Sub ArchiveUpdateAndRestoreMovePickedObject()
        Dim Archived As String = Nothing, Updated As String = Nothing
        ' The name is written in the stored form that the list shows as "Uždarytas cechas", the
        ' same form the save above produces.
        Exec("update uz_proj set proj_pavad = 'Uþdarytas cechas' where proj_id = 1")
        InSettings(Sub(Settings)
                       Pick(Settings, "Uždarytas cechas")
                       ' Archiving stores "a" as entry and exit. With the archive shown, the row
                       ' can be picked and its short name saved while both stay "a". btnAach then
                       ' restores it and leaves both null.
                       Settings.btnArchyvas.PerformClick()
                       Archived = Project(1)
                       Settings.chkShowArchive.Checked = True
                       Pick(Settings, "Uždarytas cechas")
                       Settings.txtTrump.Text = "UC"
                       Settings.btnSave.PerformClick()
                       Updated = Project(1)
                       Pick(Settings, "Uždarytas cechas")
                       Settings.btnAach.PerformClick()
                   End Sub)

        Assert.That(Archived, [Is].EqualTo("Uþdarytas cechas a a OA"))
        Assert.That(Updated, [Is].EqualTo("Uþdarytas cechas a a UC"))
        Assert.That(Project(1), [Is].EqualTo("Uþdarytas cechas   UC"))
    End Sub

    <Test>
    Public Sub ShowObjectsInMainWindowIsSaved()
        ' Ticking the box alone must save the setting. Reload rereads the stored settings, so the
        ' assertions check the saved values, and the log file name keeps its default.
        InSettings(Sub(Settings) Settings.chkLoadObjectsInMainWindow.Checked = True)

        PraejimoKontrole.Default.Reload()
        Assert.That(PraejimoKontrole.Default.ShowObjectsInMainWindow, [Is].True)
        Assert.That(PraejimoKontrole.Default.DefaultLogFileName, [Is].EqualTo("PraejimoKontroleLog.txt"))
    End Sub
End Class
