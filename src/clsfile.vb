' Provides file helpers for the rest of the program. These split a backslash-separated path into
' folder, base name and extension, rename and delete files, read and write whole text files, and
' pass file contents to and from zip archives as bytes or Base64 text. The zip helpers create a
' GUID-named temporary archive under cPN.PathTemp, hand it to sevZip, then delete it. Most
' failures are caught and reported through MsgErr, leaving the function's default result. Option
' Compare Text makes the InStr searches and character comparisons case-insensitive.
Option Compare Text

Public Class clsfile
    Dim cPN As New clsPN
    Function GetZip(sFilename As String) As Byte()
        Try
            Dim result As Byte()
            ' A new GUID for each call gives every call its own temporary archive.
            Dim sZipfile As String = cPN.PathTemp & Guid.NewGuid.ToString & ".zip"
            If sevZip.Zip(sFilename, sZipfile) Then
                result = System.IO.File.ReadAllBytes(sZipfile)
            Else
                result = Nothing
            End If
            ' File.Delete does not throw for a missing file, so this also runs after a failed Zip;
            ' any other exception returns Nothing without a message.
            IO.File.Delete(sZipfile)
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Function GetPath(strPath As String) As String

        Try

            ' The InStr check guarantees that a backslash exists, so the backward scan stops at i
            ' >= 1 and never calls Mid with 0. For example, "C:\a\b.txt" stops at 5 and returns
            ' "C:\a\". With no backslash, or with only one at position 1, the result stays
            ' Nothing.
            If InStr(strPath, "\") <> 0 Then
                Dim i As Integer
                i = Len(strPath)
                Do While Not (Mid(strPath, i, 1) = "\") And i > 0
                    i = i - 1
                Loop
                If i > 1 Then
                    GetPath = Left(strPath, i)
                End If
            End If

        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Function
    Function Rename(sOldName As String, sNewName As String) As Integer
        Try
            If System.IO.File.Exists(sOldName) Then
                ' File.Move throws if the target exists, so an old target is replaced in one step, and
                ' neither file is lost where that fails or both names are the same.
                If System.IO.File.Exists(sNewName) Then System.IO.File.Replace(sOldName, sNewName, Nothing) Else System.IO.File.Move(sOldName, sNewName)
                ' In this Integer function True becomes -1. A missing source file or a caught
                ' exception returns 0.
                Return True
            End If
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    Function GetExt(sFullFileName As String) As String
        Try
            If InStr(sFullFileName, ".") <> 0 Then
                Dim i As Integer
                i = Len(sFullFileName)
                Do While Not (Mid(sFullFileName, i, 1) = ".") And i > 0
                    i = i - 1
                Loop
                ' For example, "a.b.txt" finds its last dot at 4 and returns "txt". A dot only at
                ' position 1, as in ".cfg", gives "".
                If i > 1 Then
                    sFullFileName = Mid(sFullFileName, i + 1)
                Else
                    sFullFileName = ""
                End If
            Else
                sFullFileName = ""
            End If
            GetExt = sFullFileName
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    Function Delete(sFile As String) As Integer
        Try
            ' Success returns -1. Any failure is swallowed without a message and returns 0.
            Kill(sFile)
            Return True
        Catch ex As Exception

        End Try
    End Function
    Function GetName(strPath As String) As String
        Try
            Dim i As Long


            If InStr(strPath, "\") <> 0 Then

                i = Len(strPath)
                Do While Not (Mid(strPath, i, 1) = "\") And i > 0
                    i = i - 1
                Loop
                If i > 1 Then
                    strPath = Mid(strPath, i + 1)
                End If
            End If

            ' This runs on the name left after the folder is removed, so "C:\a\b.tar.gz" gives
            ' "b.tar". A name whose only dot comes first returns "".
            If InStr(strPath, ".") <> 0 Then
                i = Len(strPath)
                Do While Not (Mid(strPath, i, 1) = ".") And i > 0
                    i = i - 1
                Loop

                If i > 1 Then
                    strPath = Left(strPath, i - 1)
                Else
                    strPath = ""
                End If
            End If

            GetName = strPath

        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Function
    Public Function file_writeFromBase64Zip(sFilename As String, sBase64Zip As String) As Boolean
        'Write a Base64 string to a file and unzip it
        Try
            Dim btBase64Zip() As Byte
            Dim sZipfile As String

            'Get a unique name for the temp file
            sZipfile = cPN.PathTemp & Guid.NewGuid.ToString & ".zip"

            ' Invalid Base64 throws here, is reported, and returns False.
            btBase64Zip = System.Convert.FromBase64String(sBase64Zip)
            System.IO.File.WriteAllBytes(sZipfile, btBase64Zip)

            'unzip 
            Dim sPath As String = GetPath(sFilename)
            ' The target folder comes from GetPath, so it keeps its trailing backslash.
            sevZip.unzip(sZipfile, sPath, sFilename)

            ' cleanup
            IO.File.Delete(sZipfile)
            Return True
        Catch ex As Exception
            MsgErr(ex)
            Return False
        End Try
    End Function
    Sub file_write(sFilename As String, s As String)
        Try
            Dim o As System.IO.StreamWriter
            ' CreateText creates or overwrites the file as UTF-8, and Using disposes the writer so
            ' the text is flushed.
            o = System.IO.File.CreateText(sFilename)
            Using o
                o.Write(s)
            End Using
        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Sub
    Function file_Read2Str(sFilename As String) As String
        Try
            Dim sReader As System.IO.StreamReader
            sReader = System.IO.File.OpenText(sFilename)
            ' If opening or reading fails, the error is reported and the function returns Nothing.
            file_Read2Str = sReader.ReadToEnd
            sReader.Close()
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
End Class
