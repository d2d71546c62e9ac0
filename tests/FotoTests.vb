Imports Registras

''' <summary>
''' The photo window that a double-click on a pass row opens.
''' </summary>
Public Class FotoTests
    Inherits Harness

    ''' <summary>
    ''' Petraitis has a photo, Šimkus none; each pass row, then a row of yesterday's absent list,
    ''' is double-clicked as the grid raises it.
    ''' </summary>
    <Test>
    Public Sub DoubleClickOnPassShowsWorkersPhotoOrNone()
        Dim Picture As String = IO.Path.Combine(IO.Path.GetTempPath(), "registras-foto.png")
        Using Photo As New Bitmap(4, 3)
            Photo.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        Exec("update dar set nuotrauka = '" & Picture & "' where darid = 2")
        Exec("insert into proj_valandos (dat, proj_id, darid, nuo) values (curdate(), 1, 2, '08:00'), (curdate(), 1, 3, '09:00')")
        Dim Main As Form1 = Start("IXLARO")
        RefreshToday(Main)
        Dim Shown As New List(Of Image), Photos As String() = Column(Main.dgv, "nuotrauka")
        For Each Index In {0, 1, -1}
            If Index < 0 Then Main.DateTimePicker1.Value = Date.Today.AddDays(-1) : Main.CheckBox1.Checked = True
            Main.dgv.CurrentCell = Main.dgv.Rows(Math.Max(Index, 0)).Cells("nuotrauka")
            GetType(DataGridView).GetMethod("OnCellContentDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.dgv, {New DataGridViewCellEventArgs(Main.dgv.CurrentCell.ColumnIndex, Main.dgv.CurrentCell.RowIndex)})
            Dim Window As Foto = Application.OpenForms.OfType(Of Foto)().Single()
            Dim Box As PictureBox = CType(Window.Controls(0), PictureBox)
            WaitFor(Function() Box.Image IsNot Box.InitialImage)
            Shown.Add(Box.Image)
            Window.Close()
        Next

        Assert.That(Photos, [Is].EqualTo({Picture, ""}))
        Assert.That(Shown(0).Size, [Is].EqualTo(New Size(4, 3)))
        Assert.That(Shown.Skip(1), [Is].EqualTo({Nothing, Nothing}))
    End Sub
End Class
