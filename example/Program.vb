Imports System.Drawing
Imports System.Drawing.Imaging
Imports JALNERIA


Module Program

    Sub Main(Args As String())

        Dim MyImage As Image = New CQR().ConvQR(Args(0), CInt(Args(1)))
        ' The file is always PNG, whatever extension the path in Args(2) carries.
        MyImage.Save(Args(2), ImageFormat.Png)

    End Sub

End Module
