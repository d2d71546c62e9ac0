Imports Registras

''' <summary>
''' The program's start (Form1_Load): the tables it makes, the company, the staff count, the log.
''' </summary>
Public Class StartTests
    Inherits Harness

    <Test>
    Public Sub StartMakesMissingTablesAndReadsCompanyAndStaff()
        ' The view and two tables are dropped so that Start must make them again. darbo_pradzia is
        ' left alone, and all four must exist afterwards.
        Exec("drop view if exists darbu_pradzios_velavimai")
        For Each Table In {"velavimu_laiskai", "proj_valandos_paskirstymai"}
            Exec("drop table if exists " & Table)
        Next

        Dim Main As Form1 = Start("SOLVEVIO")

        Assert.That(Rows("select table_name from information_schema.tables where table_schema = database() and table_name in ('darbo_pradzia', 'velavimu_laiskai', 'proj_valandos_paskirstymai', 'darbu_pradzios_velavimai')").Count, [Is].EqualTo(4))
        ' The title carries the assembly version.
        Assert.That(Main.Text, [Is].EqualTo("Darbuotojų praėjimo registras [" & GetType(Form1).Assembly.GetName().Version.ToString() & "]"))
        Assert.That(Main.Label8.Text, [Is].EqualTo("3"))
        ' SOLVEVIO, from catalogue_login, has a control connection: the data check is offered.
        Assert.That(Main.tsmiDataCheck.Available, [Is].True)
        Assert.That(IO.Directory.Exists(IO.Path.GetDirectoryName(Main.LogFileFullName.Replace("\", "/"))), [Is].True)
    End Sub

    <Test>
    Public Sub CompanyWithoutControlDataOffersNoDataCheck()
        Dim Main As Form1 = Start("IXLARO")

        Assert.That(Main.tsmiDataCheck.Available, [Is].False)
    End Sub

    <Test>
    Public Sub ProgramOpensItsMainWindowFromTheCommandLine()
        Exec("drop table if exists velavimu_laiskai")
        ' Runs the built program under mono with register, user and company arguments, each in
        ' single quotes inside double quotes. Its start is seen only through the recreated
        ' velavimu_laiskai table, and Finally kills the process.
        Dim Program As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" ""'{1}'"" ""'user'"" ""'IXLARO'""", GetType(Form1).Assembly.Location, Register)) With {.UseShellExecute = False})
        Try
            WaitFor(Function() Rows("select 1 from information_schema.tables where table_schema = database() and table_name = 'velavimu_laiskai'").Count = 1)
        Finally
            Program.Kill()
        End Try
    End Sub
End Class
