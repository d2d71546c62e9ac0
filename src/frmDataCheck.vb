' Compares access-control event rows with rows in a second database over a date range, then lets
' the user push chosen control rows into proj_valandos or delete proj_valandos rows that have no
' control match. Refresh passes ShowProgress and CheckCompleted as callbacks to
' DataChecker.CheckData. CheckCompleted binds the resulting table, counts its rows by RowType and
' fills the status bar from DataChecker.StatsData. SetControls(True) locks the toolbar before each
' background run and SetControls(False) unlocks it afterwards. Loading and deleting both end by
' calling the refresh handler, so the grid shows the new state.
Imports System.ComponentModel
Imports PraejimoKontroleLoader
Imports DBStorage

Public Class frmDataCheck

    ''' <summary>
    ''' Both connection strings are passed to every check and stats query, while the stored company
    ''' value decides the column layout and whether a row processor exists.
    ''' </summary>
    Private ControlDataConnString As String
    Private AIVADataConnString As String
    Private m_AIVA_Company As String


    ''' <summary>
    ''' Sets the default range from midnight on the 1st of the current month up to now. The legend
    ''' labels and status-bar counters take the colors DataChecker paints rows with, so each counter
    ''' matches its grid rows.
    ''' </summary>
    Public Sub New(_ControlDataConnString As String, _AIVADataConnString As String, AIVA_Company As String)

        InitializeComponent()

        ControlDataConnString = _ControlDataConnString
        AIVADataConnString = _AIVADataConnString

        dtpFrom.Value = New Date(Date.Now.Year, Date.Now.Month, 1)
        dtpTo.Value = Now

        tsslManualEntry.BackColor = DataChecker.LegendAIVAManualRowColor
        tsslAIVAOnlyRow.BackColor = DataChecker.LegendAIVARowOnlyColor
        tsslControlRowsOnly.BackColor = DataChecker.LegendControlRowOnlyColor
        tsslNoExtNum.BackColor = DataChecker.LegendAIVANoExtRefIdRowColor

        lblAIVAManualRow.BackColor = DataChecker.LegendAIVAManualRowColor
        lblAIVARowOnly.BackColor = DataChecker.LegendAIVARowOnlyColor
        lblControlDataOnly.BackColor = DataChecker.LegendControlRowOnlyColor
        lblNOExtRefId.BackColor = DataChecker.LegendAIVANoExtRefIdRowColor

        m_AIVA_Company = AIVA_Company

    End Sub

    ''' <summary>
    ''' Unbinds the old result first, so the grid stays empty until CheckCompleted binds the new
    ''' one.
    ''' </summary>
    Private Sub tsbRefresh_Click(sender As Object, e As EventArgs) Handles tsbRefresh.Click

        SetControls(True)

        dgvData.DataSource = Nothing

        Dim progress As New ProgressChangedEventHandler(AddressOf ShowProgress)
        Dim complete As New RunWorkerCompletedEventHandler(AddressOf CheckCompleted)
        DataChecker.CheckData(ControlDataConnString, AIVADataConnString, dtpFrom.Value, dtpTo.Value, progress, complete)

    End Sub

    ''' <summary>
    ''' Runs as the progress callback. UserState is a stage tag, and any tag other than the two
    ''' handled here leaves the status text unchanged.
    ''' </summary>
    Private Sub ShowProgress(sender As Object, e As ProgressChangedEventArgs)

        tspbProgress.Value = e.ProgressPercentage

        Select Case e.UserState
            Case "CHECK_CONTROL_DATA"
                tsslStatus.Text = "Tikrinami kontrolės duomenys"
            Case "CHECK_AIVA_DATA"
                tsslStatus.Text = "Surašomi likę AIVA duomenys"
        End Select

    End Sub

    ''' <summary>
    ''' Enable means busy: True disables refresh, load and delete and shows the progress bar and
    ''' status label, and False does the reverse.
    ''' </summary>
    Private Sub SetControls(Enable As Boolean)

        tsbRefresh.Enabled = Not Enable
        tsbLoadData.Enabled = Not Enable
        tspbProgress.Visible = Enable
        tsslStatus.Visible = Enable
        tsbDelete.Enabled = Not Enable

    End Sub


    ''' <summary>
    ''' Serves as the completion callback both for the check and for the loader run started in
    ''' tsbLoadData_Click.
    ''' </summary>
    Private Sub CheckCompleted(sender As Object, e As RunWorkerCompletedEventArgs)

        ' A cancelled or failed check has no result: the window is freed and a failure is shown.
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            SetControls(False)
            If e.Error IsNot Nothing Then MessageBox.Show(e.Error.Message, ":(", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The result is expected to carry the RowType, RowColor, ControlDataID and WorkID columns
        ' that other handlers on this form read.
        Dim Result As DataTable = e.Result

        dgvData.DataSource = Result.DefaultView

        ' Column positions depend on the company. For SOLVEVIO, columns 9 and 10 are hidden and 8
        ' is shown as processing time. For other companies, 8 and 9 are hidden.
        If m_AIVA_Company = "SOLVEVIO" Then
            dgvData.Columns(9).Visible = False
            dgvData.Columns(10).Visible = False
        Else
            dgvData.Columns(8).Visible = False
            dgvData.Columns(9).Visible = False
        End If


        'stats
        tsslTotalRows.Text = Result.Rows.Count

        ' Each count reuses the DefaultView the grid is bound to by switching its RowFilter. Codes
        ' 1 to 4 match the four legend colors set in the constructor. The filter must be cleared
        ' afterwards, or the grid would keep showing only code 3 rows.
        Result.DefaultView.RowFilter = "RowType = '2'"
        tsslManualEntry.Text = Result.DefaultView.Count

        Result.DefaultView.RowFilter = "RowType = '4'"
        tsslAIVAOnlyRow.Text = Result.DefaultView.Count

        Result.DefaultView.RowFilter = "RowType = '1'"
        tsslControlRowsOnly.Text = Result.DefaultView.Count

        Result.DefaultView.RowFilter = "RowType = '3'"
        tsslNoExtNum.Text = Result.DefaultView.Count

        Result.DefaultView.RowFilter = ""

        ' Stats are read on the UI thread after the check. A DBNull column shows as 0, and if no
        ' row comes back the previous label texts stay.
        Dim StatsData As DataTable = DataChecker.StatsData(ControlDataConnString, AIVADataConnString, dtpFrom.Value, dtpTo.Value)
        If StatsData.Rows.Count > 0 Then
            tsslTotalRowsAIVA.Text = IIf(StatsData.Rows(0)("AIVATotalRows") Is DBNull.Value, 0, StatsData.Rows(0)("AIVATotalRows"))
            tsslMinExtRef.Text = IIf(StatsData.Rows(0)("MinRef") Is DBNull.Value, 0, StatsData.Rows(0)("MinRef"))
            tsslMaxExtRef.Text = IIf(StatsData.Rows(0)("MaxRef") Is DBNull.Value, 0, StatsData.Rows(0)("MaxRef"))
            tsslTotalRowsControl.Text = IIf(StatsData.Rows(0)("ControlTotalRows") Is DBNull.Value, 0, StatsData.Rows(0)("ControlTotalRows"))
            tsslMinId.Text = IIf(StatsData.Rows(0)("MinId") Is DBNull.Value, 0, StatsData.Rows(0)("MinId"))
            tsslMaxId.Text = IIf(StatsData.Rows(0)("MaxId") Is DBNull.Value, 0, StatsData.Rows(0)("MaxId"))
        End If

        ' Headers are set by position, so the result's first eight columns must come in this
        ' order.
        dgvData.Columns(0).HeaderText = "Kontrolės DB ID"
        dgvData.Columns(1).HeaderText = "Įvykio data"
        dgvData.Columns(2).HeaderText = "Kortelės ID"
        dgvData.Columns(3).HeaderText = "Kontrolės objektas"
        dgvData.Columns(4).HeaderText = "AIVA eilutės ID"
        dgvData.Columns(5).HeaderText = "Įrašo data"
        dgvData.Columns(6).HeaderText = "Darbuotojo vardas"
        dgvData.Columns(7).HeaderText = "Požymis 'atėjo'"

        If m_AIVA_Company = "SOLVEVIO" Then
            dgvData.Columns(8).HeaderText = "Apdorojimo laikas"
        End If

        SetControls(False)

    End Sub


    ''' <summary>
    ''' Colors each row from its RowColor column just before it is painted. The cast to DataView
    ''' holds only while the grid is bound to a DataView, as CheckCompleted does.
    ''' </summary>
    Private Sub dgvData_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles dgvData.RowPrePaint

        Dim style As DataGridViewCellStyle = dgvData.Rows(e.RowIndex).DefaultCellStyle

        style.BackColor = CType(DirectCast(dgvData.DataSource, DataView)(e.RowIndex).Row("RowColor"), Color)

    End Sub


    ''' <summary>
    ''' Collects the ControlDataID of selected rows that have one (neither null nor 0) into a comma
    ''' list. The trailing -1 closes the list, so IDs 5 and 7 give "5,7,-1". When no such row is
    ''' selected, the empty string is still passed to the loader.
    ''' </summary>
    Private Sub tsbLoadData_Click(sender As Object, e As EventArgs) Handles tsbLoadData.Click

        Dim SelectedIDs As String = ""
        SetControls(True)

        For Each r As DataGridViewRow In dgvData.SelectedRows
            Dim RowData As DataRowView = CType(r.DataBoundItem, DataRowView)
            If Not DBNull.Value.Equals(RowData("ControlDataID")) And Not 0.Equals(RowData("ControlDataID")) Then
                SelectedIDs += RowData("ControlDataID") & ","
            End If
        Next

        If Not String.IsNullOrWhiteSpace(SelectedIDs) Then
            SelectedIDs += "-1"
        End If

        ' Describes the per-row callback Loader receives: the row, the worker and project tables,
        ' an encoded flag and an action value.
        Dim doRowProcessor As Action(Of DataRow, DataTable, DataTable, Boolean, String) = Nothing

        If "SOLVEVIO".Equals(m_AIVA_Company) Then
            doRowProcessor = AddressOf RowProcessorSOLVEVIO
        End If

        ' Only SOLVEVIO has a row processor. For any other company, this button loads nothing.
        If doRowProcessor IsNot Nothing Then
            Loader.LoadPraejimoKontroleData(ControlDataConnString, doRowProcessor, SelectedIDs, New ProgressChangedEventHandler(AddressOf ShowProgress), New RunWorkerCompletedEventHandler(AddressOf CheckCompleted), True, True)

            ' The refresh keeps the window busy until its check completes.
            tsbRefresh_Click(tsbRefresh, New EventArgs)
        Else
            SetControls(False)
        End If

    End Sub

    ''' <summary>
    ''' Finds the worker whose dask or dasm equals the row's card UID, doubling single quotes for
    ''' the filter expression. When nothing matches, no row is inserted. An iejimas of "1" writes
    ''' the time into column iki, and any other value writes it into nuo. The control row's id goes
    ''' into external_ref_pk.
    ''' </summary>
    Private Sub RowProcessorSOLVEVIO(RowToProcess As DataRow, dtWorkers As DataTable, dtProjects As DataTable, Encoded As Boolean, CheckActionValue As String)

        Dim IN_OUT_FldName As String = "nuo"
        Dim IN_OUT As String = RowToProcess("iejimas")
        Dim DarbuotojoID As String = "0"

        dtWorkers.DefaultView.RowFilter = String.Format(" dask = '{0}' or dasm = '{0}'", Convert.ToString(RowToProcess("c_card_uid")).Replace("'", "''"))

        If dtWorkers.DefaultView.Count > 0 Then

            DarbuotojoID = dtWorkers.DefaultView(0)("darid")

            If "1".Equals(IN_OUT) Then
                IN_OUT_FldName = "iki"
            End If

            ' Placeholder {6} is a column name taken from the two fixed names above, while every
            ' value placeholder goes through SqlText.
            ExecuteAction(
                String.Format(
                    "insert into proj_valandos (dat,proj_id,darid,darid_atsak,`{6}`, redagavimas, veiksmas,external_ref_pk) VALUES ('{0}', '2', '{1}','1','{2}','{3}', '{4}','{5}')",
                    SqlText(RowToProcess("datute")), SqlText(DarbuotojoID), SqlText(RowToProcess("laikas")), SqlText(RowToProcess("c_card_uid")), SqlText(IN_OUT), SqlText(RowToProcess("id")), IN_OUT_FldName))

        End If

    End Sub

    ''' <summary>
    ''' Turns any value into text, where null or DBNull gives an empty string, and escapes it with
    ''' MySqlHelper for use inside single-quoted SQL literals.
    ''' </summary>
    Private Shared Function SqlText(Value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(Value))
    End Function

    ''' <summary>
    ''' Points the shared DBStorage connection at the control database for one read and then puts
    ''' the prior string back.
    ''' </summary>
    Private Function ReadData(SQL As String) As DataTable
        Dim OldConnectionString = DBStorage.ConnectionString
        DBStorage.ConnectionString = ControlDataConnString
        Dim Data = DBStorage.ReadData(SQL, "Result")
        DBStorage.ConnectionString = OldConnectionString

        Return Data
    End Function

    ''' <summary>
    ''' Stops any check in progress when the window closes.
    ''' </summary>
    Private Sub frmDataCheck_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        DataChecker.CancelCheck()
    End Sub

    ''' <summary>
    ''' Takes the rows that loading skips, those with no ControlDataID (null or 0), and deletes them
    ''' from proj_valandos by WorkID. The same -1 terminator applies, so WorkIDs 12 and 15 give "in
    ''' (12,15,-1)". The delete runs on DBStorage's current connection string, not on either string
    ''' stored by this form.
    ''' </summary>
    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsbDelete.Click

        Dim SelectedIDs As String = ""

        For Each r As DataGridViewRow In dgvData.SelectedRows
            Dim RowData As DataRowView = CType(r.DataBoundItem, DataRowView)
            If DBNull.Value.Equals(RowData("ControlDataID")) Or 0.Equals(RowData("ControlDataID")) Then
                SelectedIDs += RowData("WorkID") & ","
            End If
        Next

        If Not String.IsNullOrWhiteSpace(SelectedIDs) Then
            SelectedIDs += "-1"
            Dim SQL As String = "Delete from proj_valandos where workid in ({0})"

            SQL = String.Format(SQL, SelectedIDs)
            Dim RowsAffected As Integer = DBStorage.ExecuteAction(SQL)

            ' Shows the number of affected rows, then refreshes so the removed rows leave the
            ' grid.
            MessageBox.Show(String.Format("Pašalinta eilučių: {0}", RowsAffected), ":)", MessageBoxButtons.OK,
                            MessageBoxIcon.Information)

            tsbRefresh_Click(tsbRefresh, New EventArgs)
        End If

    End Sub
End Class
