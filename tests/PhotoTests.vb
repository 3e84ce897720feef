''' <summary>
''' The four photo slots and the full image views.
''' </summary>
Public Class PhotoTests
    <Fact>
    Public Sub SlotIsSelectedViewedAndEmptied()
        Using form = OpenMain()
            form.TsBtnImg2.PerformClick()
            Assert.Equal({False, False, True, False}, Slots(form).Select(Function(s) s.Control.Checked))
            ' The full image view of an empty slot opens nothing.
            form.完整图像ToolStripMenuItem.PerformClick()
            Assert.Empty(Application.OpenForms.OfType(Of FrmImage))

            Dim photo = PutPhoto(form, 2)
            form.完整图像ToolStripMenuItem.PerformClick()
            Dim viewer = Assert.Single(Application.OpenForms.OfType(Of FrmImage))
            Assert.Same(photo, viewer.PictureBox1.Image)
            viewer.Close()

            ' Ctrl+D empties the selected slot, whichever control has focus.
            Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.D))
            Assert.Null(Slots(form)(2).Image)
            Assert.Equal(New Size(40, 30), form.TsBtnImg2.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub ShowImageShowsTheImageGiven()
        Dim photo As New Bitmap(32, 24)
        Dim shown As Image = Nothing
        Using viewer As New FrmImage
            Answer(Of FrmImage)(Sub(dialog)
                                    shown = dialog.PictureBox1.Image
                                    dialog.Close()
                                End Sub, Sub() viewer.ShowImage(photo))
        End Using
        Assert.Same(photo, shown)
    End Sub
End Class
