' Encodes the string as a QR code with low error correction and draws it into a bitmap, turning
' each module into a Mult-by-Mult square of black or white pixels.
Imports System.Drawing
Imports Gma.QrCodeNet.Encoding
Imports System.Drawing.Imaging


Public Class CQR

    Function ConvQR(ByRef Inhalt As String, ByRef Mult As Integer) As Image

        Dim qrEncoder As New QrEncoder(ErrorCorrectionLevel.L)
        Dim qrCode As QrCode = qrEncoder.Encode(Inhalt)

        Dim Coll_Black As Color = Drawing.Color.Black
        Dim Coll_White As Color = Drawing.Color.White

        ' The pixel size is the module count times Mult, so 21 modules at Mult 4 give 84 by 84; a
        ' Mult below 1 makes the size invalid.
        Dim Mybitmap As New Bitmap(qrCode.Matrix.Width * Mult, qrCode.Matrix.Height * Mult)

        For x As Integer = 0 To qrCode.Matrix.Width - 1
            For y As Integer = 0 To qrCode.Matrix.Height - 1
                If qrCode.Matrix.InternalArray(x, y) Then

                    For i As Integer = 0 To Mult - 1
                        For j As Integer = 0 To Mult - 1
                            ' Module (x, y) covers pixels x*Mult through x*Mult+Mult-1 on each
                            ' axis, so the squares tile without gaps.
                            Mybitmap.SetPixel(x * Mult + i, y * Mult + j, Coll_Black)
                        Next
                    Next
                Else

                    ' Light modules are painted white explicitly, because a new bitmap starts
                    ' transparent.
                    For i As Integer = 0 To Mult - 1
                        For j As Integer = 0 To Mult - 1
                            Mybitmap.SetPixel(x * Mult + i, y * Mult + j, Coll_White)
                        Next
                    Next
                End If
            Next
        Next
        Return Mybitmap

    End Function

End Class
