Imports MySql.Data.MySqlClient
Imports Registras.My

''' <summary>
''' What the tests share: the register that the ERP's command line names, the control databases,
''' the program's main window as its start makes it, and the answers to the message boxes.
''' </summary>
Public MustInherit Class Harness

    Public Shared ReadOnly Register As String = Environment.CommandLine.Split("'"c)(1)
    Public Const W701s As String = "server=127.0.0.1;database=w701s;uid=w701s;Password=<password>;"
    Public Const Pk As String = "server=127.0.0.1;database=pk;uid=pk;Password=<password>;"
    Public Const Kontrole As String = "server=127.0.0.1;database=kontrole;uid=laisvas;Password=<password>;"

    ''' <summary>Captions of the message boxes shown, in order.</summary>
    Protected Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; OK or Yes where none is queued.</summary>
    Protected Answers As New Queue(Of DialogResult)
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    ''' <summary>
    ''' A register with departments, staff, objects and projects, and empty control databases.
    ''' </summary>
    <SetUp>
    Public Sub Reset()
        Messages.Clear()
        Answers.Clear()
        For Each Table In {"proj_valandos", "dar", "pad", "pad_zodynas", "uz", "uz_proj", "catalogue_login"}
            Exec("delete from " & Table)
        Next
        Exec("drop table if exists darbo_pradzia")
        For Each Control In {W701s, Pk, Kontrole}
            Exec("truncate table sys_event_log", Control)
        Next
        Exec("insert into pad_zodynas (padzid, pnam) values (1, 'Gamyba'), (2, 'Sandëlis')")
        Exec("insert into pad (paid, paid_v) values (1, 1), (2, 2)")
        Exec("insert into dar (darid, d_pav, d_var, paid, dask, dasm, del_date) values (1, 'Administratorius', '', 1, '1', '1', null), " &
             "(2, 'Petraitis', 'Jonas', 1, '100', '2018915346', null), (3, 'Ðimkus', 'Ona', 2, '200', '555', null), (4, 'Buvæs', 'Darbuotojas', 1, '300', '300', '2020-01-01')")
        Exec("insert into uz (uzid, sut_dt) values (1, '2020-01-01')")
        Exec("insert into uz_proj (proj_id, uzid, proj_pavad, proj_pavad_t, iejimas, isejimas) values (1, null, 'Objektas A', 'OA', '1', '2'), " &
             "(2, 1, 'Projektas B', 'PB', '', ''), (3, null, 'Senas objektas', 'SO', 'a', 'a')")
        ' The settings as at a first start, with no user.config: Reset would store the defaults.
        For Each Config In IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", IO.SearchOption.AllDirectories)
            If IO.File.ReadAllText(Config).Contains("Registras.PraejimoKontrole") Then IO.File.Delete(Config)
        Next
        Registras.PraejimoKontrole.Default.Reload()
        Registras.PraejimoKontrole.Default.SolvevioControlDataConnectionString = Kontrole
        Answerer.Start()
    End Sub

    <TearDown>
    Public Sub Close()
        Answerer.Stop()
        MyProject.Forms.Form1 = Nothing
    End Sub

    Public Shared Sub Exec(SQL As String, Optional ConnectionString As String = Nothing)
        Using cn As New MySqlConnection(If(ConnectionString, Register))
            cn.Open()
            Call New MySqlCommand(SQL, cn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A pass of today at Time in a control database.</summary>
    Public Shared Sub ControlPass(ConnectionString As String, Time As String, Door As String, Card As String)
        Exec(String.Format("insert into sys_event_log (c_event_date_time, c_door, c_card_uid) values (timestamp(curdate(), '{0}'), '{1}', '{2}')", Time, Door, Card), ConnectionString)
    End Sub

    ''' <summary>The first column's values as text.</summary>
    Public Shared Function Texts(SQL As String) As String()
        Return Rows(SQL).Cast(Of DataRow).Select(Function(Row) Convert.ToString(Row(0))).ToArray()
    End Function

    Public Shared Function Rows(SQL As String, Optional ConnectionString As String = Nothing) As DataRowCollection
        Dim Result As New DataTable()
        Using Adapter As New MySqlDataAdapter(SQL, If(ConnectionString, Register))
            Adapter.Fill(Result)
        End Using
        Return Result.Rows
    End Function

    ''' <summary>
    ''' Starts the program as My.MyApplication does: the default Form1 instance, shown.
    ''' </summary>
    Protected Function Start(Optional Company As String = Nothing) As Registras.Form1
        If Company IsNot Nothing Then Exec("insert into catalogue_login (company) values ('" & Company & "')")
        Dim Main As Registras.Form1 = MyProject.Forms.Form1
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>
    ''' Refreshes the main window's pass list for today.
    ''' </summary>
    Protected Shared Sub RefreshToday(Main As Registras.Form1)
        Main.DateTimePicker1.Value = Date.Today
        Main.DateTimePicker2.Value = Date.Today
        Main.btnRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens a modal window with Open and, once it shows, runs Work on it, then closes it.
    ''' </summary>
    Protected Sub Dialog(Of T As Form)(Open As Action, Work As Action(Of T))
        Dim Opener As New Timer With {.Interval = 50}
        AddHandler Opener.Tick, Sub()
                                    Dim Window As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                    If Window Is Nothing OrElse Not Window.Visible Then Return
                                    Opener.Stop()
                                    Try
                                        Work(Window)
                                    Finally
                                        Window.Close()
                                    End Try
                                End Sub
        Opener.Start()
        Open()
        Opener.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps the window's events going until Condition holds, for at most 30 seconds.
    ''' </summary>
    Protected Shared Sub WaitFor(Condition As Func(Of Boolean))
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        While Not Condition()
            Assert.That(Watch.Elapsed.TotalSeconds, [Is].LessThan(30), "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The grid's cell texts of one column, without the new-row placeholder.
    ''' </summary>
    Protected Shared Function Column(Grid As DataGridView, Name As String) As String()
        Return Grid.Rows.Cast(Of DataGridViewRow)().Where(Function(Row) Not Row.IsNewRow).Select(Function(Row) Convert.ToString(Row.Cells(Name).Value)).ToArray()
    End Function

    ''' <summary>
    ''' Calls a window's own event handler, for the grid events that have no PerformClick.
    ''' </summary>
    Protected Shared Sub Raise(Window As Form, Handler As String, e As EventArgs)
        Window.GetType().GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Window, {Window, e})
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(Box.Text)
            Box.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Yes)
        Next
    End Sub
End Class
