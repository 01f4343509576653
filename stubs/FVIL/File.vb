' Stand-in for the vision library's image files (namespace FVIL.File), written from LineEdge's calls.
Imports System.Drawing.Imaging
Imports FVIL.Data

Namespace FVIL.File

    Public Class [Function]

        ''' <summary>
        ''' Reads bmp/dib/png/jpg/jpeg/tif/tiff into image as 8-bit grey.
        ''' </summary>
        Public Shared Sub LoadImageFile(ByVal path As String, ByVal image As CFviImage, ByVal mode As PixelMode)
            Try
                ' Drawn into a 32-bit copy: an indexed picture can't be read as 32-bit in place.
                Using file As New Bitmap(path), picture As New Bitmap(file)
                    image.FromBitmap(picture)
                End Using
            Catch ex As Exception
                Throw New CFviException(ErrorCode.FILE_IO_ERROR, "FVIL.File.Function.LoadImageFile")
            End Try
        End Sub

        ''' <summary>
        ''' Writes bmp/dib/png/jpg/jpeg/tif/tiff, or raw as the bare pixel bytes.
        ''' </summary>
        Public Shared Sub SaveImageFile(ByVal path As String, ByVal image As CFviImage)
            Const name As String = "FVIL.File.Function.SaveImageFile"
            Dim format As ImageFormat = Nothing
            Select Case IO.Path.GetExtension(path).ToLowerInvariant()
                Case ".bmp", ".dib" : format = ImageFormat.Bmp
                Case ".png" : format = ImageFormat.Png
                Case ".jpg", ".jpeg" : format = ImageFormat.Jpeg
                Case ".tif", ".tiff" : format = ImageFormat.Tiff
                Case ".raw"
                Case Else
                    Throw New CFviException(ErrorCode.UNSUPPORTED_IMAGE, name)
            End Select
            If image.Pixels.Length = 0 Then
                Throw New CFviException(ErrorCode.WRONG_FORMAT_ALLOCATION, name)
            End If
            Try
                If format Is Nothing Then
                    IO.File.WriteAllBytes(path, image.Pixels)
                Else
                    Using picture As Bitmap = image.ToBitmap()
                        picture.Save(path, format)
                    End Using
                End If
            Catch ex As Exception
                Throw New CFviException(ErrorCode.FILE_IO_ERROR, name)
            End Try
        End Sub

    End Class

End Namespace
