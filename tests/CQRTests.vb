Imports System.Drawing
Imports JALNERIA
Imports Xunit
Imports ZXing


Public Class CQRTests

    <Fact>
    Sub ConvQR_ReadsBackAsText()

        Dim MyImage As Image = New CQR().ConvQR("Hello", 4)
        ' 84 is 21 modules times the multiplier 4; "Hello" fits version 1, the smallest QR symbol,
        ' which is 21 modules wide.
        Assert.Equal(New Size(84, 84), MyImage.Size)

        ' ConvQR draws no quiet zone, so a reader needs a white margin around it.
        Dim Framed As New Bitmap(MyImage.Width + 32, MyImage.Height + 32)
        Using g As Graphics = Graphics.FromImage(Framed)
            g.Clear(Color.White)
            ' The 16-pixel offset is four modules at 4 pixels each, the quiet-zone width QR
            ' readers expect.
            g.DrawImageUnscaled(MyImage, 16, 16)
        End Using
        Assert.Equal("Hello", New BarcodeReader().Decode(Framed).Text)

    End Sub

    <Fact>
    Sub ConvQR_MultZero_Throws()

        Assert.Throws(Of ArgumentException)(Function() New CQR().ConvQR("Hello", 0))

    End Sub

End Class
