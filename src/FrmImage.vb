''' <summary>
''' Shows an image zoomed to fit in a modal window; ShowImage opens a fresh instance and disposes it
''' after it closes.
''' </summary>
Public Class FrmImage

    Public Function ShowImage(ByVal img As Image) As System.Windows.Forms.DialogResult
        Using frm As New FrmImage()
            frm.PictureBox1.Image = img
            Return frm.ShowDialog()
        End Using
    End Function

    Private Sub FrmImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        Me.Text = "Image"
    End Sub
End Class
