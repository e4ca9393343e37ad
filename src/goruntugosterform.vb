Public Class goruntugosterform
    ''' <summary>
    ''' The title becomes the name before the designer caption, e.g. "X - Görüntü".
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal data As Byte())
        InitializeComponent()
        Text = name + " - " + Text
        ' The image reads its stream for its whole life, so the stream is left open with it.
        PictureEdit1.Image = Image.FromStream(New IO.MemoryStream(data))
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The slider's 10–400 range maps directly to zoom percent.
    ''' </summary>
    Private Sub TrackBarControl1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarControl1.ValueChanged
        PictureEdit1.Properties.ZoomPercent = TrackBarControl1.Value
    End Sub
End Class
