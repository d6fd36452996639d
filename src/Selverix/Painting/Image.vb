Namespace Global.Selverix.Painting
    ''' <summary>
    ''' Paints over the picture of a PictureBox: Draw runs in the box's Paint event, after the box
    ''' has drawn its picture. Dispose stops the painting.
    ''' </summary>
    Public MustInherit Class Image
        Implements IDisposable

        Protected ReadOnly PictureBox As PictureBox

        Protected Sub New(ByVal pictureBox As PictureBox)
            Me.PictureBox = pictureBox
            AddHandler Me.PictureBox.Paint, AddressOf Me.PictureBox_Paint
        End Sub

        Protected MustOverride Sub Draw(ByVal graphics As Graphics)

        Private Sub PictureBox_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            Me.Draw(e.Graphics)
        End Sub

        ''' <summary>
        ''' Asks for a repaint from any thread; the box repaints on its own thread.
        ''' </summary>
        Protected Sub Repaint()
            Mithras.UIThreadHelper.ControlHelper.UIThread(Me.PictureBox, AddressOf Me.PictureBox.Invalidate)
        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            RemoveHandler Me.PictureBox.Paint, AddressOf Me.PictureBox_Paint
        End Sub
    End Class

    ''' <summary>
    ''' One LCD segment or key of the meter picture: its off and on images, drawn with their top
    ''' left corner at Location of the picture.
    ''' </summary>
    Public Class Symbol
        Public ReadOnly OffImage As Bitmap
        Public ReadOnly OnImage As Bitmap
        Public ReadOnly Location As Point

        ''' <summary>
        ''' Keeps 32-bit copies of the images: Mono's MakeTransparent turns the key color of a 24-bit
        ''' image white instead of clear.
        ''' </summary>
        Public Sub New(ByVal offImage As Bitmap, ByVal onImage As Bitmap, ByVal point As Point)
            Me.OffImage = New Bitmap(offImage)
            Me.OnImage = New Bitmap(onImage)
            Me.Location = point
        End Sub

        ''' <summary>
        ''' Pixels of exactly this color no longer draw. Doing it again changes nothing.
        ''' </summary>
        Public Sub MakeTransparent(ByVal transparentColor As Color)
            Me.OffImage.MakeTransparent(transparentColor)
            Me.OnImage.MakeTransparent(transparentColor)
        End Sub

        Public Sub Draw(ByVal graphics As Graphics, ByVal isOn As Boolean)
            graphics.DrawImageUnscaled(If(isOn, Me.OnImage, Me.OffImage), Me.Location)
        End Sub

        ''' <summary>
        ''' True where the off image has a visible pixel at point of the picture.
        ''' </summary>
        Public Function Contains(ByVal picturePoint As Point) As Boolean
            Dim X As Integer = picturePoint.X - Me.Location.X
            Dim Y As Integer = picturePoint.Y - Me.Location.Y
            If (X < 0) OrElse (Y < 0) OrElse (X >= Me.OffImage.Width) OrElse (Y >= Me.OffImage.Height) Then Return False
            Return Me.OffImage.GetPixel(X, Y).A <> 0
        End Function
    End Class
End Namespace
