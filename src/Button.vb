Public Class ButtonEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Two bytes: bit k (byte k \ 8, bit k Mod 8) is set while key k is held.
    ''' </summary>
    Public ReadOnly KeyStatus() As Byte

    Public Sub New(ByVal keyStatus() As Byte)
        Me.KeyStatus = keyStatus
    End Sub
End Class

''' <summary>
''' The meter's keys on the meter picture: the left mouse button pressed on a key's visible pixels
''' holds that key (drawn with its on image) until the button is released or ComplexButtonUp is
''' called. Each press and release raises KeyChanged.
''' </summary>
Public Class Button
    Inherits Selverix.Painting.Image

    Public Event KeyChanged As EventHandler(Of ButtonEventArgs)

    Private ReadOnly ButtonImages() As Selverix.Painting.Symbol
    ''' <summary>
    ''' Index into ButtonImages of the held key, -1 while none is held.
    ''' </summary>
    Private HeldKey As Integer = -1

    Public Sub New(ByVal pictureBox As PictureBox, ByVal buttonImages() As Selverix.Painting.Symbol, ByVal transparentColor As Color)
        MyBase.New(pictureBox)
        Me.ButtonImages = buttonImages
        For Each MySymbol As Selverix.Painting.Symbol In buttonImages
            MySymbol.MakeTransparent(transparentColor)
        Next
        AddHandler Me.PictureBox.MouseDown, AddressOf Me.PictureBox_MouseDown
        AddHandler Me.PictureBox.MouseUp, AddressOf Me.PictureBox_MouseUp
    End Sub

    Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Me.ComplexButtonUp()
        Me.HeldKey = Array.FindIndex(Me.ButtonImages, Function(x As Selverix.Painting.Symbol) x.Contains(e.Location))
        If Me.HeldKey >= 0 Then Me.OnKeyChanged()
    End Sub

    Private Sub PictureBox_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Me.ComplexButtonUp()
    End Sub

    ''' <summary>
    ''' Releases the held key, if any.
    ''' </summary>
    Public Sub ComplexButtonUp()
        If Me.HeldKey < 0 Then Exit Sub
        Me.HeldKey = -1
        Me.OnKeyChanged()
    End Sub

    Private Sub OnKeyChanged()
        Dim MyKeyStatus(1) As Byte
        If Me.HeldKey >= 0 Then MyKeyStatus(Me.HeldKey \ 8) = CByte(1 << (Me.HeldKey Mod 8))
        Me.Repaint()
        RaiseEvent KeyChanged(Me, New ButtonEventArgs(MyKeyStatus))
    End Sub

    Protected Overrides Sub Draw(ByVal graphics As Graphics)
        For i As Integer = 0 To Me.ButtonImages.Length - 1
            Me.ButtonImages(i).Draw(graphics, i = Me.HeldKey)
        Next
    End Sub

    Public Overrides Sub Dispose()
        RemoveHandler Me.PictureBox.MouseDown, AddressOf Me.PictureBox_MouseDown
        RemoveHandler Me.PictureBox.MouseUp, AddressOf Me.PictureBox_MouseUp
        MyBase.Dispose()
    End Sub
End Class
