' Stand-in for the QrCode.Net encoder, which no registry serves here: only the members that CQR
' calls. The encoding is handed on to Net.Codecrete.QrCodeGenerator.
Imports Gen = Net.Codecrete.QrCodeGenerator

Namespace Gma.QrCodeNet.Encoding

    Public Enum ErrorCorrectionLevel
        L
    End Enum

    Public Class QrEncoder

        ''' <summary>
        ''' Level is ignored: Encode always uses low error correction, unlike QrCode.Net, which
        ''' encodes at the level passed here.
        ''' </summary>
        Sub New(ByRef Level As ErrorCorrectionLevel)
        End Sub

        Function Encode(ByRef Inhalt As String) As QrCode

            Dim Code As Gen.QrCode = Gen.QrCode.EncodeText(Inhalt, Gen.QrCode.Ecc.Low)
            Dim Matrix As New BitMatrix
            ReDim Matrix.InternalArray(Code.Size - 1, Code.Size - 1)

            For x As Integer = 0 To Code.Size - 1
                For y As Integer = 0 To Code.Size - 1
                    Matrix.InternalArray(x, y) = Code.GetModule(x, y)
                Next
            Next
            Return New QrCode With {.Matrix = Matrix}

        End Function

    End Class

    Public Class QrCode
        Public Matrix As BitMatrix
    End Class

    Public Class BitMatrix

        Public InternalArray As Boolean(,)

        ReadOnly Property Width As Integer
            Get
                Return InternalArray.GetLength(0)
            End Get
        End Property

        ReadOnly Property Height As Integer
            Get
                Return InternalArray.GetLength(1)
            End Get
        End Property

    End Class

End Namespace
