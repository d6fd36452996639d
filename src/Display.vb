''' <summary>
''' The meter's LCD over the meter picture: each ReportDisplayData of the protocol carries the 256
''' segments, bit i (byte i \ 8, bit i Mod 8) lighting lcdImages(i).
''' </summary>
Public Class Display
    Inherits Selverix.Painting.Image

    Private ReadOnly Protocol As Communication.Protocol
    Private ReadOnly LcdImages() As Selverix.Painting.Symbol
    ''' <summary>
    ''' All segments are off until the meter reports its display.
    ''' </summary>
    Private DisplayData(31) As Byte

    Public Sub New(ByVal pictureBox As PictureBox, ByVal protocol As Communication.Protocol, ByVal lcdImages() As Selverix.Painting.Symbol, ByVal transparentColor As Color)
        MyBase.New(pictureBox)
        Me.Protocol = protocol
        Me.LcdImages = lcdImages
        For Each MySymbol As Selverix.Painting.Symbol In lcdImages
            If MySymbol IsNot Nothing Then MySymbol.MakeTransparent(transparentColor)
        Next
        AddHandler Me.Protocol.ReportDisplayData, AddressOf Me.Protocol_ReportDisplayData
    End Sub

    Private Sub Protocol_ReportDisplayData(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        Me.DisplayData = CType(e.Data, Byte())
        Me.Repaint()
    End Sub

    Protected Overrides Sub Draw(ByVal graphics As Graphics)
        Dim MyData() As Byte = Me.DisplayData
        For i As Integer = 0 To Me.LcdImages.Length - 1
            If Me.LcdImages(i) IsNot Nothing Then
                Me.LcdImages(i).Draw(graphics, (MyData(i \ 8) And (1 << (i Mod 8))) <> 0)
            End If
        Next
    End Sub

    Public Overrides Sub Dispose()
        RemoveHandler Me.Protocol.ReportDisplayData, AddressOf Me.Protocol_ReportDisplayData
        MyBase.Dispose()
    End Sub
End Class
