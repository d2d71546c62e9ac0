Imports Registras

''' <summary>
''' The photo window that a double-click on a pass row opens.
''' </summary>
Public Class FotoTests
    Inherits Harness

    ''' <summary>
    ''' Petraitis has a photo, Šimkus none; each pass row is double-clicked as the grid raises it.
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
        Dim Shown As New List(Of Image)
        For Each Row As DataGridViewRow In Main.dgv.Rows.Cast(Of DataGridViewRow).Where(Function(Pass) Not Pass.IsNewRow)
            Main.dgv.CurrentCell = Row.Cells("nuotrauka")
            GetType(DataGridView).GetMethod("OnCellContentDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.dgv, {New DataGridViewCellEventArgs(Main.dgv.CurrentCell.ColumnIndex, Row.Index)})
            Dim Window As Foto = Application.OpenForms.OfType(Of Foto)().Single()
            Dim Box As PictureBox = CType(Window.Controls(0), PictureBox)
            WaitFor(Function() Box.Image IsNot Box.InitialImage)
            Shown.Add(Box.Image)
            Window.Close()
        Next

        Assert.That(Column(Main.dgv, "nuotrauka"), [Is].EqualTo({Picture, ""}))
        Assert.That(Shown(0).Size, [Is].EqualTo(New Size(4, 3)))
        Assert.That(Shown(1), [Is].Null)
    End Sub
End Class
