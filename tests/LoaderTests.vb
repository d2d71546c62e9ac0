Imports Registras

''' <summary>
''' Control data brought in through PraejimoKontroleLoader.Loader: BRIDANOR, ALDARO and SOLVEVIO.
''' </summary>
Public Class LoaderTests
    Inherits Harness

    ''' <summary>
    ''' Each imported pass becomes one space-joined line of external key, project, staff id, time,
    ''' action and card, sorted by the external key. The time is nuo, or iki when nuo is null, so
    ''' arrivals and departures fit one column.
    ''' </summary>
    Private Shared Function Imported() As String()
        Return Texts("select concat_ws(' ', external_ref_pk, proj_id, darid, ifnull(nuo, iki), veiksmas, redagavimas) from proj_valandos order by external_ref_pk")
    End Function

    <Test>
    Public Sub BridanorStartAndRefreshBringInNewPassesOnce()
        ' These two passes share one card. The first assertion expects both to be imported under
        ' project 2 and staff 2, with the action taken from the door and the card stored as
        ' 2018915346.
        ControlPass(Pk, "08:00", "1", "4660:22136")
        ControlPass(Pk, "17:00", "2", "4660:22136")
        Dim Main As Form1 = Start("BRIDANOR")

        Assert.That(Imported(), [Is].EqualTo({"1 2 2 08:00:00 1 2018915346", "2 2 2 17:00:00 2 2018915346"}))

        ' This pass arrives after start. The count going from 2 to 3, not 5, shows the refresh
        ' imports just the new pass and leaves the earlier two alone.
        ControlPass(Pk, "12:00", "1", "1:2")
        RefreshToday(Main)

        Assert.That(Imported(), [Has].Length.EqualTo(3))
        ' The "1:2" card matches no staff, so its stored number fills the name column. Only the
        ' third row reads Išėjo.
        Assert.That(Column(Main.dgv, "darbuot"), [Is].EqualTo({"33554688", "Petraitis Jonas", "Petraitis Jonas"}))
        Assert.That(Column(Main.dgv, "isejo"), [Is].EqualTo({"", "", "Išėjo"}))
    End Sub

    <Test>
    Public Sub AldaroStartBringsInPassesAtObjectDoors()
        ' The 07:00 pass at door 9 is skipped but still takes key 1. The imported keys 2 and 3
        ' show that the external key follows the control event, not the import order.
        ControlPass(W701s, "07:00", "9", "2018915346")
        ControlPass(W701s, "08:00", "1", "2018915346")
        ControlPass(W701s, "17:00", "2", "2018915346")

        Start("ALDARO")
        ' The ALDARO import may still be running when Start returns, so the test polls until two
        ' rows exist.
        WaitFor(Function() Imported().Length = 2)

        ' Door 1 is Objektas A's entry, door 2 its exit; door 9 belongs to no object.
        Assert.That(Imported(), [Is].EqualTo({"2 1 2 08:00:00 1 2018915346", "3 1 2 17:00:00 2 2018915346"}))
    End Sub

    <Test>
    Public Sub SolvevioLoadsJustThePickedRows()
        ' Passes before now: the check runs up to now.
        For Each Time In {"00:00:01", "00:00:02", "00:00:03"}
            ControlPass(Kontrole, Time, "0", "100")
        Next
        Dim Main As Form1 = Start("SOLVEVIO")
        Dim RowTypes As String() = Nothing, Header As String = Nothing

        ' Both WaitFor calls wait for a filled DataSource because the grid is refilled after
        ' refresh and again after loading. Only the selected rows 0 and 2 are loaded, so the
        ' 00:00:02 pass leaves a gap between keys 1 and 3.
        Dialog(Of frmDataCheck)(Sub() Main.tsmiDataCheck.PerformClick(),
                                Sub(Check)
                                    Check.tsbRefresh.PerformClick()
                                    WaitFor(Function() Check.dgvData.DataSource IsNot Nothing)
                                    Check.dgvData.ClearSelection()
                                    Check.dgvData.Rows(0).Selected = True
                                    Check.dgvData.Rows(2).Selected = True
                                    Check.tsbLoadData.PerformClick()
                                    WaitFor(Function() Check.dgvData.DataSource IsNot Nothing)
                                    ' After loading, only the unpicked middle row reads 1 in
                                    ' RowType.
                                    RowTypes = Column(Check.dgvData, "RowType")
                                    Header = Check.dgvData.Columns(8).HeaderText
                                End Sub)

        Assert.That(Imported(), [Is].EqualTo({"1 2 2 00:00:01 0 100", "3 2 2 00:00:03 0 100"}))
        Assert.That(RowTypes, [Is].EqualTo({"0", "1", "0"}))
        Assert.That(Header, [Is].EqualTo("Apdorojimo laikas"))
    End Sub
End Class
