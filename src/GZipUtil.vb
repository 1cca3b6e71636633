Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Unpacks the gzipped network data. Data that is not gzip ends in InvalidDataException, so
''' that the caller copies it as it is.
''' </summary>
Public Class GZipUtil

    Public Sub DecompressFile(ByVal sourceFile As String, ByVal targetFile As String)
        Using inFile As FileStream = File.OpenRead(sourceFile)
            ' A gzip stream starts with the bytes 1F 8B.
            If inFile.ReadByte() <> &H1F OrElse inFile.ReadByte() <> &H8B Then
                Throw New InvalidDataException(sourceFile & " is not gzip data")
            End If
            inFile.Position = 0
            Using unzip As New GZipStream(inFile, CompressionMode.Decompress)
                Using outFile As FileStream = File.Create(targetFile)
                    unzip.CopyTo(outFile)
                End Using
            End Using
        End Using
    End Sub

End Class
