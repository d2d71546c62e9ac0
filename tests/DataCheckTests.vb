Imports Registras

''' <summary>
''' The data check window ("Duomenys" → "Duomenų patikra..."), here for LORDERIO's w701s.
''' </summary>
Public Class DataCheckTests
    Inherits Harness

    ''' <summary>
    ''' Pass 1 is in the register, pass 2 is not; the register also has a row typed by hand, a
    ''' row with a card and no pass number, and a row whose pass number the control data lacks.
    ''' </summary>
    Private Sub InCheck(Work As Action(Of frmDataCheck))
        ' Reset truncates sys_event_log, so these two passes get ids 1 and 2; the card is in the
        ' "high:low" form, and pass 2 has no register row.
        ControlPass(W701s, "00:00", "1", "4660:22136")
        ControlPass(W701s, "00:00", "2", "4660:22136")
        Dim Today As String = Date.Today.ToString("yyyy-MM-dd")
        ' The register rows: one keeping pass 1 (type 0 with it), one typed by hand with no card
        ' (type 2), one with card 777 and no pass number (type 3), and one keeping pass 99, which
        ' w701s lacks (type 4). Veiksmas stays null, so no row is dropped as 'check'.
        Exec("insert into proj_valandos (dat, proj_id, darid, nuo, iki, redagavimas, external_ref_pk) values " &
             String.Format("('{0}', 2, 2, '08:00', null, '2018915346', 1), ('{0}', 1, 3, '09:00', null, '', null), ('{0}', 2, 0, '10:00', null, '777', null), ('{0}', 2, 2, null, '17:00', '2018915346', 99)", Today))
        Dim Main As Form1 = Start()
        ' Work runs once the modal window shows, and the window is closed even if Work throws.
        Dialog(Of frmDataCheck)(Sub() Main.tsmiDataCheck.PerformClick(), Work)
    End Sub

    <Test>
    Public Sub CheckShowsEveryKindOfRowWithCountersAndStatistics()
        ' The values are captured while the window is open and asserted only after Dialog has
        ' closed it.
        Dim Counters As String() = Nothing, RowTypes As String() = Nothing, Colours As Object() = Nothing, Legend As Color() = Nothing, Hidden As Boolean = False
        InCheck(Sub(Check)
                    Check.tsbRefresh.PerformClick()
                    ' The check runs on a background worker, so the grid is bound only when it
                    ' completes.
                    WaitFor(Function() Check.dgvData.DataSource IsNot Nothing)
                    Counters = {Check.tsslTotalRows, Check.tsslControlRowsOnly, Check.tsslManualEntry, Check.tsslNoExtNum, Check.tsslAIVAOnlyRow, Check.tsslTotalRowsAIVA, Check.tsslMinExtRef, Check.tsslMaxExtRef, Check.tsslTotalRowsControl, Check.tsslMinId, Check.tsslMaxId}.Select(Function(Label) Label.Text).ToArray()
                    RowTypes = Column(Check.dgvData, "RowType")
                    Colours = Column(Check.dgvData, "RowColor")
                    Legend = {Check.lblControlDataOnly.BackColor, Check.lblAIVAManualRow.BackColor, Check.lblNOExtRefId.BackColor, Check.lblAIVARowOnly.BackColor}
                    ' Start gives no company, so there is no ProcessingTime column: index 7 is
                    ' Arrived, and 8 and 9 are RowType and RowColor.
                    Hidden = Not Check.dgvData.Columns(8).Visible And Not Check.dgvData.Columns(9).Visible And Check.dgvData.Columns(7).Visible
                End Sub)

        ' The 5 lines are 2 passes plus 3 unmatched register rows, one of each type 1 to 4. The
        ' register has 4 rows with refs 1 to 99, since min and max skip nulls. The control data
        ' has 2 passes with ids 1 to 2.
        Assert.That(Counters, [Is].EqualTo({"5", "1", "1", "1", "1", "4", "1", "99", "2", "1", "2"}))
        Assert.That(RowTypes, [Is].EqualTo({"0", "1", "2", "3", "4"}))
        ' The cells hold Color values, so both sides are compared as their ToString text.
        Assert.That(Colours, [Is].EqualTo({Color.White, Legend(0), Legend(1), Legend(2), Legend(3)}.Select(Function(Colour) Colour.ToString())))
        Assert.That(Legend.Distinct().Count(), [Is].EqualTo(4))
        Assert.That(Hidden, [Is].True)
    End Sub

    <Test>
    Public Sub DeleteRemovesJustPickedRegisterRowsWithoutPass()
        InCheck(Sub(Check)
                    Check.tsbRefresh.PerformClick()
                    WaitFor(Function() Check.dgvData.DataSource IsNot Nothing)
                    Check.dgvData.SelectAll()
                    ' Of the selected lines, only the three register rows with no pass in the
                    ' control data go. The row keeping pass 1 stays.
                    Check.tsbDelete.PerformClick()
                    WaitFor(Function() Check.dgvData.DataSource IsNot Nothing)
                End Sub)

        Assert.That(Texts("select external_ref_pk from proj_valandos"), [Is].EqualTo({"1"}))
        ' Exactly one message box is shown, and its caption is ":)".
        Assert.That(Messages, [Is].EqualTo({":)"}))
    End Sub

    <Test>
    Public Sub FailedCheckIsShownAndFreesTheWindow()
        Dim Free As Boolean = False
        Try
            InCheck(Sub(Check)
                        ' With the table gone, the check's read of the control data fails.
                        Exec("rename table sys_event_log to sys_event_log_old", W701s)
                        Check.tsbRefresh.PerformClick()
                        WaitFor(Function() Messages.Count > 0)
                        Free = Check.tsbRefresh.Enabled And Check.tsbLoadData.Enabled
                    End Sub)
        Finally
            ' The table is restored even when the test fails, because the next Reset truncates it.
            Exec("rename table sys_event_log_old to sys_event_log", W701s)
        End Try

        Assert.That(Messages, [Is].EqualTo({":("}))
        Assert.That(Free, [Is].True)
    End Sub

    <Test>
    Public Sub ClosingDuringCheckCancelsIt()
        Dim Window As frmDataCheck = Nothing
        InCheck(Sub(Check)
                    Window = Check
                    Check.tsbRefresh.PerformClick()
                    ' The check ends in the background before the window, busy here, can show it.
                    Threading.Thread.Sleep(1000)
                End Sub)
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        ' Events keep running for a second, so a late completion could still reach the window.
        ' DataChecker drops any completion whose worker is no longer the current one, so the total
        ' stays "0".
        WaitFor(Function() Watch.ElapsedMilliseconds > 1000)

        Assert.That(Window.tsslTotalRows.Text, [Is].EqualTo("0"))
    End Sub
End Class
