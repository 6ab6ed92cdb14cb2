Imports System.Drawing
Imports Zalrera.Logica

Public Class ImagenesTests
    <Fact>
    Public Sub ImagenAByteDevuelveSoloLosBytesDeLaImagen()
        ' The bitmap is saved as PNG and read back, so the Image has a PNG source. The stream
        ' stays open because Image.FromStream needs it for as long as the image is used.
        Dim Png As New IO.MemoryStream
        Using Dibujo As New Bitmap(8, 8)
            Dibujo.Save(Png, Imaging.ImageFormat.Png)
        End Using
        Using Imagen As Image = Image.FromStream(Png)
            ' The last eight bytes returned are expected to be the IEND chunk, so nothing is
            ' expected to follow the image data.
            Dim Bytes As Byte() = New Imagenes().ImagenAByte(Imagen)
            ' A PNG ends with its IEND chunk.
            Assert.Equal(New Byte() {&H49, &H45, &H4E, &H44, &HAE, &H42, &H60, &H82}, Bytes.Skip(Bytes.Length - 8).ToArray())
        End Using
    End Sub
End Class
