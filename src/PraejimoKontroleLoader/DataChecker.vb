Imports System.ComponentModel

Namespace Global.PraejimoKontroleLoader

    ''' <summary>
    ''' Compares the passes of a pass-control database (sys_event_log) with the register's
    ''' proj_valandos rows for a period; a register row belongs to the pass whose id it keeps in
    ''' external_ref_pk.
    ''' </summary>
    Public Class DataChecker

        ''' <summary>RowType '1': a pass that the register does not have.</summary>
        Public Shared ReadOnly LegendControlRowOnlyColor As Color = Color.LightSalmon
        ''' <summary>RowType '2': a register row typed by hand, with no pass and no card.</summary>
        Public Shared ReadOnly LegendAIVAManualRowColor As Color = Color.LightGreen
        ''' <summary>RowType '3': a register row with a card but no external number.</summary>
        Public Shared ReadOnly LegendAIVANoExtRefIdRowColor As Color = Color.Khaki
        ''' <summary>RowType '4': a register row whose pass is not in the control database.</summary>
        Public Shared ReadOnly LegendAIVARowOnlyColor As Color = Color.LightSkyBlue

        Private Shared Worker As BackgroundWorker

        ''' <summary>
        ''' Runs the check in the background. Progress comes with the states CHECK_CONTROL_DATA and
        ''' CHECK_AIVA_DATA; Completed gets the table in e.Result, unless the check was cancelled.
        ''' </summary>
        Public Shared Sub CheckData(ControlConnectionString As String, AIVAConnectionString As String, DateFrom As Date, DateTo As Date, ProgressChanged As ProgressChangedEventHandler, Completed As RunWorkerCompletedEventHandler)
            Worker = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
            AddHandler Worker.DoWork, Sub(sender, e) e.Result = Check(ControlConnectionString, AIVAConnectionString, DateFrom, DateTo, CType(sender, BackgroundWorker), Nothing)
            AddHandler Worker.ProgressChanged, ProgressChanged
            ' A cancelled check, or one that a newer check replaced, completes unseen.
            AddHandler Worker.RunWorkerCompleted, Sub(sender, e)
                                                      If sender Is Worker Then Completed(sender, e)
                                                  End Sub
            Worker.RunWorkerAsync()
        End Sub

        Public Shared Sub CancelCheck()
            If Worker IsNot Nothing Then Worker.CancelAsync()
            Worker = Nothing
        End Sub

        ''' <summary>
        ''' One row per pass (with its register row, if any), then the register rows left over.
        ''' Columns: ControlDataID, EventDate, CardID, ControlObject, WorkID, RecordDate,
        ''' WorkerName, Arrived, for SOLVEVIO ProcessingTime, then RowType ('0' for a pass with its
        ''' register row) and RowColor.
        ''' </summary>
        Friend Shared Function Check(ControlConnectionString As String, AIVAConnectionString As String, DateFrom As Date, DateTo As Date, Running As BackgroundWorker, ProcessingTimes As Dictionary(Of Long, TimeSpan)) As DataTable
            Dim Passes As DataTable = Loader.Read(ControlConnectionString, "select id, c_event_date_time, c_card_uid, c_door from sys_event_log where c_event_date_time between @From and @To order by id", "@From", DateFrom, "@To", DateTo)
            Dim Rows As DataTable = Loader.Read(AIVAConnectionString, "select workid, timestamp(dat, ifnull(nuo, iki)) as irasas, concat(ifnull(d_pav, ''), ' ', ifnull(d_var, '')) as vardas, nuo is not null as atejo, ifnull(external_ref_pk, 0) as external_ref_pk, ifnull(redagavimas, '') as redagavimas " &
                                                "from proj_valandos left join dar on dar.darid = proj_valandos.darid where dat between date(@From) and date(@To) and ifnull(veiksmas, '') <> 'check' order by workid", "@From", DateFrom, "@To", DateTo)
            DBStorage.CorrectData(Rows, New List(Of String) From {"vardas"}, False, False)
            Dim Company As DataTable = Loader.Read(AIVAConnectionString, "select company from catalogue_login")

            Dim Result As New DataTable("Check")
            Result.Columns.Add("ControlDataID", GetType(Long))
            Result.Columns.Add("EventDate", GetType(Date))
            Result.Columns.Add("CardID", GetType(String))
            Result.Columns.Add("ControlObject", GetType(String))
            Result.Columns.Add("WorkID", GetType(Long))
            Result.Columns.Add("RecordDate", GetType(Date))
            Result.Columns.Add("WorkerName", GetType(String))
            Result.Columns.Add("Arrived", GetType(Boolean))
            If Company.Rows.Count > 0 AndAlso "SOLVEVIO".Equals(Company.Rows(0)(0)) Then
                Result.Columns.Add("ProcessingTime", GetType(TimeSpan))
            End If
            Result.Columns.Add("RowType", GetType(String))
            Result.Columns.Add("RowColor", GetType(Color))

            Dim ByPass As New Dictionary(Of Long, DataRow)
            For Each Row As DataRow In Rows.Rows
                If CLng(Row("external_ref_pk")) <> 0 Then ByPass(CLng(Row("external_ref_pk"))) = Row
            Next

            Dim Matched As New HashSet(Of DataRow)
            For i As Integer = 0 To Passes.Rows.Count - 1
                If Running IsNot Nothing AndAlso Running.CancellationPending Then Return Nothing
                Dim Pass As DataRow = Passes.Rows(i)
                Dim Row As DataRow = Nothing
                ByPass.TryGetValue(CLng(Pass("id")), Row)
                If Row IsNot Nothing Then Matched.Add(Row)
                Dim Line As DataRow = AddLine(Result, Row, If(Row Is Nothing, "1", "0"))
                Line("ControlDataID") = Pass("id")
                Line("EventDate") = Pass("c_event_date_time")
                Line("CardID") = Pass("c_card_uid")
                Line("ControlObject") = Pass("c_door")
                If ProcessingTimes IsNot Nothing AndAlso Result.Columns.Contains("ProcessingTime") AndAlso ProcessingTimes.ContainsKey(CLng(Pass("id"))) Then
                    Line("ProcessingTime") = ProcessingTimes(CLng(Pass("id")))
                End If
                Running?.ReportProgress(CInt((i + 1) * 100 / Passes.Rows.Count), "CHECK_CONTROL_DATA")
            Next

            For i As Integer = 0 To Rows.Rows.Count - 1
                If Running IsNot Nothing AndAlso Running.CancellationPending Then Return Nothing
                Dim Row As DataRow = Rows.Rows(i)
                If Not Matched.Contains(Row) Then
                    AddLine(Result, Row, If(CLng(Row("external_ref_pk")) <> 0, "4", If(CStr(Row("redagavimas")) = "", "2", "3")))
                End If
                Running?.ReportProgress(CInt((i + 1) * 100 / Rows.Rows.Count), "CHECK_AIVA_DATA")
            Next
            Return Result
        End Function

        ''' <summary>
        ''' One row: the register's rows in the period with the lowest and highest pass id that they
        ''' keep (AIVATotalRows, MinRef, MaxRef), then the passes with their lowest and highest id
        ''' (ControlTotalRows, MinId, MaxId).
        ''' </summary>
        Public Shared Function StatsData(ControlConnectionString As String, AIVAConnectionString As String, DateFrom As Date, DateTo As Date) As DataTable
            Dim Result As DataTable = Loader.Read(AIVAConnectionString, "select count(*) as AIVATotalRows, min(external_ref_pk) as MinRef, max(external_ref_pk) as MaxRef from proj_valandos where dat between date(@From) and date(@To) and ifnull(veiksmas, '') <> 'check'", "@From", DateFrom, "@To", DateTo)
            Dim Control As DataTable = Loader.Read(ControlConnectionString, "select count(*) as ControlTotalRows, min(id) as MinId, max(id) as MaxId from sys_event_log where c_event_date_time between @From and @To", "@From", DateFrom, "@To", DateTo)
            For Each Column As DataColumn In Control.Columns
                Result.Columns.Add(Column.ColumnName, Column.DataType)
                Result.Rows(0)(Column.ColumnName) = Control.Rows(0)(Column)
            Next
            Return Result
        End Function

        Private Shared Function AddLine(Result As DataTable, Row As DataRow, RowType As String) As DataRow
            Dim Line As DataRow = Result.Rows.Add()
            If Row IsNot Nothing Then
                Line("WorkID") = Row("workid")
                Line("RecordDate") = Row("irasas")
                Line("WorkerName") = Row("vardas")
                Line("Arrived") = Convert.ToBoolean(Row("atejo"))
            End If
            Line("RowType") = RowType
            Line("RowColor") = {Color.White, LegendControlRowOnlyColor, LegendAIVAManualRowColor, LegendAIVANoExtRefIdRowColor, LegendAIVARowOnlyColor}(CInt(RowType))
            Return Line
        End Function
    End Class
End Namespace
