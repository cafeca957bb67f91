' Stand-in for the ESCPOS_NET package's EPSON emitter (not served by the NuGet registry here).
' Only the member that the program calls is written: PrintImage, which turns an image file into
' the ESC/POS bytes that print it as a 1-bit raster.
Namespace ESCPOS_NET.Emitters
Public Class EPSON

    ''' <summary>
    ''' Returns GS ( L "store raster graphics" (GS 8 L when the data outgrows two length bytes)
    ''' followed by GS ( L "print stored graphics". Dark pixels print; transparent ones do not.
    ''' Each row is padded to whole bytes, the leftmost pixel in the high bit. The program passes
    ''' isHiDPI False, isLegacy False, maxWidth -1 (no limit) and color 1.
    ''' </summary>
    Public Function PrintImage(image As Byte(), isHiDPI As Boolean, isLegacy As Boolean, maxWidth As Integer, color As Integer) As Byte()
        Using bitmap As New Bitmap(New IO.MemoryStream(image))
            Dim width As Integer = bitmap.Width
            Dim height As Integer = bitmap.Height
            Dim rowBytes As Integer = (width + 7) \ 8
            Dim raster(rowBytes * height - 1) As Byte

            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    Dim pixel As Color = bitmap.GetPixel(x, y)
                    Dim luminance As Double = 0.299 * pixel.R + 0.587 * pixel.G + 0.114 * pixel.B
                    If pixel.A >= 128 AndAlso luminance < 128 Then
                        raster(y * rowBytes + x \ 8) = raster(y * rowBytes + x \ 8) Or CByte(&H80 >> (x Mod 8))
                    End If
                Next
            Next

            ' Function 112: m = 48, fn = 112, tone a = 48 (monochrome), scale bx = by = 1,
            ' colour c = 48 + color, then the size in dots, low byte first.
            Dim parameters As New List(Of Byte) From {
                48, 112, 48, 1, 1, CByte(48 + color),
                CByte(width And 255), CByte(width >> 8), CByte(height And 255), CByte(height >> 8)}
            parameters.AddRange(raster)

            Dim command As New List(Of Byte)
            Dim length As Integer = parameters.Count
            If length <= 65535 Then
                command.AddRange({&H1D, &H28, &H4C, CByte(length And 255), CByte(length >> 8)})
            Else
                command.AddRange({&H1D, &H38, &H4C, CByte(length And 255), CByte((length >> 8) And 255),
                                  CByte((length >> 16) And 255), CByte(length >> 24)})
            End If
            command.AddRange(parameters)
            ' Function 50: print the stored graphics.
            command.AddRange({&H1D, &H28, &H4C, 2, 0, 48, 50})
            Return command.ToArray()
        End Using
    End Function

End Class
End Namespace
