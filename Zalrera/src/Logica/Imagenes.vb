' Converts an Image to bytes by saving it into a memory stream in its own raw format; a Nothing
' image or any failure while saving returns Nothing.
Namespace Logica
Public Class Imagenes
    Public Function ImagenAByte(ByVal PathImagen As Image) As Byte()

        Dim Bytes As Byte()
        Try
            If Not (IsNothing(PathImagen)) Then
                Dim MS As New IO.MemoryStream
                PathImagen.Save(MS, PathImagen.RawFormat)
                Bytes = MS.ToArray()
                MS.Close()
                Return Bytes
            End If
        Catch myException As Exception
            Return Nothing
        End Try
        Return Nothing

    End Function

End Class
End Namespace
