Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports PraejimoKontroleLoader.DataClasses

Namespace Global.PraejimoKontroleLoader

    ''' <summary>
    ''' Brings the passes of a pass-control database (its sys_event_log) into the register's
    ''' proj_valandos, one row processor call for each pass.
    ''' </summary>
    Public Class Loader

        ''' <summary>
        ''' The iejimas (door) value that marks an arrival, as in db_check.
        ''' </summary>
        Private Const ArrivalValue As String = "1"

        ''' <summary>
        ''' Loads the passes with a card that are newer than the last one brought in, or, when
        ''' SelectedIDs lists ids ("12,15,-1"), just those; a pass already in the register (its id
        ''' in external_ref_pk) is never brought in twice. With no RowProcessor the passes are
        ''' written by LoaderParams.RowProcessorPass. Wait runs the load on the caller's thread and
        ''' returns when it is done, otherwise it runs in the background. Encoded tells the
        ''' processor that card UIDs come in the "high:low" form that db_check decodes. The
        ''' completion's Result is the DataChecker table of the loaded passes' days.
        ''' </summary>
        Public Shared Sub LoadPraejimoKontroleData(ConnectionString As String, RowProcessor As Action(Of DataRow, DataTable, DataTable, Boolean, String), SelectedIDs As String, ProgressChanged As ProgressChangedEventHandler, Completed As RunWorkerCompletedEventHandler, Wait As Boolean, Encoded As Boolean)
            Dim Processor As Action(Of DataRow, DataTable, DataTable, Boolean, String) = If(RowProcessor, LoaderParams.RowProcessorPass)

            If Wait Then
                Dim Result As DataTable = Load(ConnectionString, Processor, SelectedIDs, Encoded, Sub(Percent) ProgressChanged?.Invoke(Nothing, New ProgressChangedEventArgs(Percent, Nothing)), Completed IsNot Nothing)
                Completed?.Invoke(Nothing, New RunWorkerCompletedEventArgs(Result, Nothing, False))
            Else
                Dim Worker As New BackgroundWorker With {.WorkerReportsProgress = True}
                AddHandler Worker.DoWork, Sub(sender, e) e.Result = Load(ConnectionString, Processor, SelectedIDs, Encoded, Sub(Percent) Worker.ReportProgress(Percent), Completed IsNot Nothing)
                If ProgressChanged IsNot Nothing Then AddHandler Worker.ProgressChanged, ProgressChanged
                If Completed IsNot Nothing Then AddHandler Worker.RunWorkerCompleted, Completed
                Worker.RunWorkerAsync()
            End If
        End Sub

        Private Shared Function Load(ConnectionString As String, Processor As Action(Of DataRow, DataTable, DataTable, Boolean, String), SelectedIDs As String, Encoded As Boolean, Report As Action(Of Integer), WithResult As Boolean) As DataTable
            Dim ImportedIDs As New HashSet(Of Long)
            For Each Row As DataRow In DBStorage.ReadData("select distinct external_ref_pk from proj_valandos where external_ref_pk is not null", "Imported").Rows
                ImportedIDs.Add(CLng(Row(0)))
            Next
            Dim LastID As Long = If(ImportedIDs.Count = 0, 0, ImportedIDs.Max())

            Dim Passes As DataTable = Read(ConnectionString, "select id, date_format(c_event_date_time, '%Y-%m-%d') as datute, date_format(c_event_date_time, '%H:%i:%s') as laikas, c_card_uid, c_door as iejimas from sys_event_log " &
                                           "where c_card_uid <> '' and if(@SelectedIDs = '', id > @LastID, find_in_set(id, @SelectedIDs) > 0) order by id",
                                           "@SelectedIDs", If(SelectedIDs, ""), "@LastID", LastID)
            Dim Workers As DataTable = DBStorage.ReadData("select darid, dask, dasm from dar where del_date is null", "Workers")
            Dim Projects As DataTable = DBStorage.ReadData("select proj_id, iejimas, isejimas from uz_proj", "Projects")

            ' How long the processor took on each pass, shown by the data check as processing time.
            Dim ProcessingTimes As New Dictionary(Of Long, TimeSpan)
            For i As Integer = 0 To Passes.Rows.Count - 1
                Dim ID As Long = CLng(Passes.Rows(i)("id"))
                If Not ImportedIDs.Contains(ID) Then
                    Dim Watch As Stopwatch = Stopwatch.StartNew()
                    Processor(Passes.Rows(i), Workers, Projects, Encoded, ArrivalValue)
                    ProcessingTimes(ID) = Watch.Elapsed
                End If
                Report(CInt((i + 1) * 100 / Passes.Rows.Count))
            Next

            If Not WithResult Then Return Nothing
            Dim Days As Date() = Passes.Rows.Cast(Of DataRow)().Select(Function(Row) CDate(Row("datute"))).DefaultIfEmpty(Today).ToArray()
            Return DataChecker.Check(ConnectionString, DBStorage.ConnectionString, Days.Min(), Days.Max().AddDays(1).AddSeconds(-1), Nothing, ProcessingTimes)
        End Function

        ''' <summary>
        ''' Reads a query whose values come as name and value pairs.
        ''' </summary>
        Friend Shared Function Read(ConnectionString As String, SQL As String, ParamArray NamesAndValues As Object()) As DataTable
            Dim Result As New DataTable("Result")
            Using Adapter As New MySqlDataAdapter(SQL, ConnectionString)
                For i As Integer = 0 To NamesAndValues.Length - 2 Step 2
                    Adapter.SelectCommand.Parameters.AddWithValue(CStr(NamesAndValues(i)), NamesAndValues(i + 1))
                Next
                Adapter.Fill(Result)
            End Using
            Return Result
        End Function
    End Class
End Namespace
