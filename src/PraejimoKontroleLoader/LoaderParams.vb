Imports MySql.Data.MySqlClient

Namespace Global.PraejimoKontroleLoader.DataClasses

    ''' <summary>
    ''' The row processors that Loader hands each pass to. A pass has id, datute, laikas,
    ''' c_card_uid and iejimas (its door); Workers has darid, dask and dasm; Projects has proj_id,
    ''' iejimas and isejimas (the object's entry and exit doors, as set in Nustatymai).
    ''' </summary>
    Public Class LoaderParams

        ''' <summary>
        ''' Writes each pass as db_check does: on object 2, an arrival (nuo, veiksmas '1') when
        ''' its door is ArrivalValue, otherwise a departure (iki, veiksmas '2').
        ''' </summary>
        Public Shared ReadOnly RowProcessorPass As Action(Of DataRow, DataTable, DataTable, Boolean, String) =
            Sub(Pass, Workers, Projects, Encoded, ArrivalValue) Insert(Pass, Workers, Encoded, "2", ArrivalValue.Equals(Convert.ToString(Pass("iejimas"))))

        ''' <summary>
        ''' Takes the object from the door: a pass at an object's entry door is an arrival there,
        ''' one at its exit door a departure. Passes at other doors are left out.
        ''' </summary>
        Public Shared ReadOnly RowProcessorInOutData As Action(Of DataRow, DataTable, DataTable, Boolean, String) =
            Sub(Pass, Workers, Projects, Encoded, ArrivalValue)
                Dim Door As String = Convert.ToString(Pass("iejimas"))
                Projects.DefaultView.RowFilter = String.Format("iejimas = '{0}' or isejimas = '{0}'", Door.Replace("'", "''"))
                If Projects.DefaultView.Count > 0 Then
                    Insert(Pass, Workers, Encoded, Projects.DefaultView(0)("proj_id").ToString(), Door.Equals(Projects.DefaultView(0)("iejimas")))
                End If
            End Sub

        ''' <summary>
        ''' Adds the pass to proj_valandos with the control id in external_ref_pk. The worker is
        ''' the one whose dasm is the card number; with none, darid is 0 and the card number in
        ''' redagavimas stands for the name, as in db_check.
        ''' </summary>
        Private Shared Sub Insert(Pass As DataRow, Workers As DataTable, Encoded As Boolean, ProjectID As String, Arrival As Boolean)
            Dim Card As String = Convert.ToString(Pass("c_card_uid"))
            If Encoded Then
                ' "4660:22136": the halves in hex, "1234" and "5678", give the bytes 78 56 34 12.
                Dim Parts As String() = Card.Split(":"c)
                Dim High As String = Hex(Convert.ToInt32(Parts(0).Trim)).PadLeft(4, "0"c)
                Dim Low As String = Hex(Convert.ToInt32(Parts(1).Trim)).PadLeft(4, "0"c)
                Card = Convert.ToInt64(Mid(Low, 3, 2) & Mid(Low, 1, 2) & Mid(High, 3, 2) & Mid(High, 1, 2), 16).ToString()
            End If
            Workers.DefaultView.RowFilter = String.Format("dasm = '{0}'", Card.Replace("'", "''"))

            Using cn As New MySqlConnection(DBStorage.ConnectionString)
                Using cmd As New MySqlCommand(String.Format("insert into proj_valandos (dat, proj_id, darid, darid_atsak, {0}, redagavimas, veiksmas, external_ref_pk) values (@dat, @proj_id, @darid, 1, @laikas, @kortele, @veiksmas, @id)", If(Arrival, "nuo", "iki")), cn)
                    cmd.Parameters.AddWithValue("@dat", Pass("datute"))
                    cmd.Parameters.AddWithValue("@proj_id", ProjectID)
                    cmd.Parameters.AddWithValue("@darid", If(Workers.DefaultView.Count > 0, Workers.DefaultView(0)("darid"), 0))
                    cmd.Parameters.AddWithValue("@laikas", Pass("laikas"))
                    cmd.Parameters.AddWithValue("@kortele", Card)
                    cmd.Parameters.AddWithValue("@veiksmas", If(Arrival, "1", "2"))
                    cmd.Parameters.AddWithValue("@id", Pass("id"))
                    cn.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class
End Namespace
