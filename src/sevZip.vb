Imports System.IO
Imports System.IO.Compression

Module sevZip

    ''' <summary>
    ''' Packs the one file under its bare name into a new zip file.
    ''' </summary>
    Public Function Zip(ByVal sFile As String, ByVal sZipfile As String) As Boolean
        Try
            Using archive As ZipArchive = ZipFile.Open(sZipfile, ZipArchiveMode.Create)
                archive.CreateEntryFromFile(sFile, Path.GetFileName(sFile.Replace("\", "/")))
            End Using
            Return True
        Catch ex As Exception
            MsgErr(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unpacks every entry into sFolder, replacing what is there; True when sFile then exists.
    ''' </summary>
    Public Function unzip(ByVal sZipfile As String, ByVal sFolder As String, ByVal sFile As String) As Boolean
        Try
            Using archive As ZipArchive = ZipFile.OpenRead(sZipfile)
                For Each entry As ZipArchiveEntry In archive.Entries
                    entry.ExtractToFile(Path.Combine(sFolder, entry.FullName), True)
                Next
            End Using
            Return File.Exists(sFile)
        Catch ex As Exception
            MsgErr(ex)
            Return False
        End Try
    End Function

End Module
