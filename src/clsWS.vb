' Connects this PC to a remote file-transfer web service and moves files both ways. Receiving
' lists files on the service, downloads each one compressed, writes it to a temp file, unpacks it
' into the receive folder and only then confirms it back to the service. Sending zips each file in
' the send folder, uploads it as Base64 and, once the service reports no error, moves the file
' into a "bak" subfolder. Every request passes the same key, password, version and folder values,
' which are read from the ini file on each access. Empfangen picks the path: on a mobile PC it
' fetches per employee, otherwise it fetches company files.
Option Compare Text

Imports FTP_Client20.org.pn_software.www
Public Class clsWS
    ''' <summary>
    ''' One proxy instance is shared by all methods, and each method sets its Url before calling
    ''' when a URL is configured.
    ''' </summary>
    Private ws As New PNSoftwareFiletransfer
    ''' <summary>
    ''' Supplies the send and receive folders and the IsMobilPC flag that every transfer relies on.
    ''' </summary>
    Private cMobil As New clsMobil

    ReadOnly Property Cert() As String
        Get
            Try
                Return "YOUR_SERVICE_KEY"
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get

    End Property
    ''' <summary>
    ''' Each access calls GetIni again, so a changed setting is used on the next request without
    ''' re-creating this object.
    ''' </summary>
    ReadOnly Property Passwort() As String
        Get
            Try
                Return cPN.GetIni("Impex", "MobilPC_WSPassword").ToString
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Read from the user setting but passed to the service as the folder argument of every call.
    ''' </summary>
    ReadOnly Property Ordner() As String
        Get
            Try
                Return cPN.GetIni("Impex", "MobilPC_WSBenutzer").ToString
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get

    End Property
    ReadOnly Property Url() As String
        Get
            Try
                ' Unset gives Nothing, so the proxy keeps its address from My.Settings.
                Return c_str(cPN.GetIni("Impex", "MobilPC_WSUrl"))
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Fixed client version string that is sent with every request.
    ''' </summary>
    ReadOnly Property Version() As String
        Get
            Try
                Return "8.00.00"
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Guards against file names that would leave the target folder. For example, with folder
    ''' "C:\Empf\" and name "..\x.zip", the target resolves to "C:\x.zip", does not start with
    ''' "C:\Empf\", and so gives False. The folder must end with a separator, because the name is
    ''' appended directly. Any exception, such as invalid path characters, also gives False.
    ''' </summary>
    Private Function IstImOrdner(ByVal sOrdner As String, ByVal sDateiname As String) As Boolean
        Try
            Dim sBasis As String = IO.Path.GetFullPath(If(Len(sOrdner), sOrdner, "."))
            ' The trailing separator stops a sibling such as "C:\Empf2\a" from passing for the
            ' base "C:\Empf".
            If Not sBasis.EndsWith(IO.Path.DirectorySeparatorChar) Then sBasis &= IO.Path.DirectorySeparatorChar
            Dim sZiel As String = IO.Path.GetFullPath(sOrdner & sDateiname)
            Return sZiel.StartsWith(sBasis, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function getFirmaFiles() As Boolean
        Try
            Dim i As Integer
            Dim iMax As Integer
            Dim sDatei As String
            Dim sDateien() As String

            modAllg.Verlauf("Dateien abrufen ...", Nothing, Nothing)

            ' On a service error the list function returns Nothing, so the Length access below
            ' throws and the catch reports it.
            sDateien = getFirmaFileList()

            iMax = sDateien.Length

            ' Splitting an empty list gives one empty entry, which getFirmaFile skips because of
            ' its length check. So "" counts 0 files, while "a.zip;b.zip" tries two.
            For Each sDatei In sDateien
                ' Progress is shown before each download, with the number of successes so far.
                modAllg.Verlauf(sDatei, i, iMax)
                If getFirmaFile(sDatei) Then
                    i += 1
                End If
            Next
            modAllg.Verlauf(i & " Datei(en) abgerufen", Nothing, Nothing)

        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Function

    ''' <summary>
    ''' Same flow as getFirmaFiles, but for one employee number, and progress is shown only after a
    ''' file succeeds.
    ''' </summary>
    Public Function getMobilFiles(ByVal iMitarbNr As Integer) As Boolean
        Try
            Dim i As Integer
            Dim iMax As Integer
            Dim sDatei As String
            Dim sDateien() As String

            modAllg.Verlauf("Dateien abrufen ...", Nothing, Nothing)

            sDateien = getMobilFileList(iMitarbNr)

            iMax = sDateien.Length

            For Each sDatei In sDateien
                If getMobilFile(sDatei) Then
                    i += 1
                    modAllg.Verlauf(sDatei, i, iMax)
                End If
            Next
            modAllg.Verlauf(i & " Datei(en) abgerufen", Nothing, Nothing)

        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Function

    Public Function getFirmaFileList() As String()
        Try
            Dim resp As clsFilelistResponse

            ' A non-zero Len means a URL is configured; otherwise the proxy keeps its default
            ' address.
            If Len(Url) Then ws.Url = Url

            resp = ws.GetFirmaFileList(Cert, Passwort, Version, Ordner, "")

            ' Any non-zero error number counts as failure; the function then falls through and
            ' returns Nothing.
            If resp.ErrNr Then
                cPN.hwErr("getFirmaFileList", resp.ErrText)

            Else

                Return Split(resp.Filelist, ";")
            End If

        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Function getMobilFileList(ByVal iMitarbNr As Integer) As String()
        Try
            Dim resp As clsFilelistResponse

            If Len(Url) Then ws.Url = Url

            resp = ws.GetMobilFileList(Cert, Passwort, Version, Ordner, iMitarbNr)

            If resp.ErrNr Then
                cPN.hwErr("getMobilFileList", resp.ErrText)

            Else

                Return Split(resp.Filelist, ";")
            End If

        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Function getFirmaFile(ByVal sDateiname As String) As Boolean
        ' One temp file in the temp folder is reused for every download.
        Dim sTempDatei As String = cPN.PathTemp & "temp123.zip"
        Try

            If Len(sDateiname) Then
                ' A name that would resolve outside the receive folder is rejected, and the
                ' function returns False.
                If Not IstImOrdner(cMobil.PCPathEmpf, sDateiname) Then Exit Function
                Dim resp As clsFileResponse
                Dim oErr As clsErr

                If Len(Url) Then ws.Url = Url


                resp = ws.GetFirmaFileCompr(Cert, Passwort, Version, Ordner, sDateiname)

                ' A service error is shown to the user and the function returns False before
                ' anything is written.
                If resp.ErrNr Then MsgBox(resp.ErrText) : Exit Function

                ' Datei speichern
                IO.File.Delete(sTempDatei)

                ' File.Delete raises no error when the file is missing, so the write above always
                ' starts from a fresh temp file.
                IO.File.WriteAllBytes(sTempDatei, resp.DateiDaten)

                ' Datei entpacken
                If unzip(sTempDatei, cMobil.PCPathEmpf, cMobil.PCPathEmpf & sDateiname) Then

                    ' OK Senden
                    oErr = ws.GetFirmaFileOK(Cert, Passwort, Version, Ordner, sDateiname)
                    ' The confirmation is sent only after unzip returns True, so a file that fails
                    ' to unpack is never confirmed.
                    If oErr.ErrNr Then MsgBox(oErr.ErrText) : Exit Function

                    Return True
                End If
            End If


        Catch ex As Exception
            MsgErr(ex)
            getFirmaFile = False
        End Try
    End Function

    Public Function getMobilFile(ByVal sDateiname As String) As Boolean
        Try
            ' Uses its own temp file name, separate from the one in getFirmaFile.
            Dim sTempDatei As String = cPN.PathTemp & "GetmobilFile.zip"
            If Len(sDateiname) Then
                If Not IstImOrdner(cMobil.PCPathEmpf, sDateiname) Then Exit Function
                Dim resp As clsFileResponse
                Dim oErr As clsErr

                If Len(Url) Then ws.Url = Url


                resp = ws.GetMobilFileCompr(Cert, Passwort, Version, Ordner, sDateiname)

                If resp.ErrNr Then MsgBox(resp.ErrText) : Exit Function

                ' Datei speichern
                IO.File.Delete(sTempDatei)

                IO.File.WriteAllBytes(sTempDatei, resp.DateiDaten)

                ' Datei entpacken
                If unzip(sTempDatei, cMobil.PCPathEmpf, cMobil.PCPathEmpf & sDateiname) Then

                    ' OK Senden
                    oErr = ws.GetMobilFileOK(Cert, Passwort, Version, Ordner, sDateiname)
                    If oErr.ErrNr Then MsgBox(oErr.ErrText) : Exit Function

                    Return True
                End If
            End If


        Catch ex As Exception
            MsgErr(ex)
            getMobilFile = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the upload succeeded and the file was moved to the backup folder. If
    ''' the move throws, the catch reports it and the result is False even though the upload already
    ''' went through.
    ''' </summary>
    Public Function PutMobilFile(ByVal sDateiname As String) As Boolean
        Try
            Dim oErr As clsErr
            ' The service receives the inverse of the Integer IsMobilPC as text: "-1" from an office
            ' PC, "0" from a mobile PC.
            Dim MobilPC As String = (Not cMobil.IsMobilPC).ToString
            Dim sFileZip As String
            Dim sFile As String
            Dim sPathBak As String

            If Len(Url) Then ws.Url = Url

            ' PCPathSend must end with a separator, because names are appended directly.
            sFile = cMobil.PCPathSend & sDateiname
            sPathBak = cMobil.PCPathSend & "bak\" & sDateiname
            sFileZip = Convert.ToBase64String(cFile.GetZip(sFile))

            oErr = ws.PutMobilFileCompr(Cert, Passwort, Version, Ordner, MobilPC, sDateiname, sFileZip)
            If oErr.ErrNr Then MsgBox(oErr.ErrText) : Exit Function

            ' Datei verschieben
            IO.File.Delete(sPathBak)
            ' The old backup is deleted first, because File.Move throws when the destination
            ' already exists.
            IO.File.Move(sFile, sPathBak)

            Return True
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    ''' <summary>
    ''' Uploads every file directly in the send folder, counting successes and recording each one
    ''' through Status_Add.
    ''' </summary>
    Public Function senden()
        Try
            Dim iMax As Integer
            Dim i As Integer
            Dim iFile As Integer

            Dim di As New IO.DirectoryInfo(cMobil.PCPathSend)

            ' GetFiles lists only files at the top level, so the "bak" subfolder and its contents
            ' are not sent again.
            Dim aryFi As IO.FileInfo() = di.GetFiles("*.*")

            iMax = aryFi.Length
            Verlauf("Dateien senden", 0, 0)
            For iFile = 0 To iMax - 1
                ' The progress index is zero-based and counts attempts, not successes.
                Verlauf(aryFi(iFile).Name, iFile, iMax)
                If PutMobilFile(aryFi(iFile).Name) Then
                    i = i + 1
                    cMobil.Status_Add("Gesendet", aryFi(iFile).Name)
                End If
            Next
            Verlauf(i & " Datei(en) gesendet", 0, 0)
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    ''' <summary>
    ''' On a mobile PC, fetches files for each employee record whose device is 'Mobil_PC'; otherwise
    ''' fetches company files once.
    ''' </summary>
    Public Function Empfangen()
        Try

            If cMobil.IsMobilPC Then

                Dim sSelect As String
                Dim r As dao.Recordset

                sSelect = "Select * from MitarbMobileGeraet where MobileGeraet = 'Mobil_PC'"

                r = cPN.dbBlgEinst.OpenRecordset(sSelect)

                Do While Not r.EOF
                    ' c_int turns a null or invalid employee number into 0.
                    getMobilFiles(c_int(r.Fields("MitArbNr").Value))
                    r.MoveNext()
                Loop
                r.Close()
            Else
                getFirmaFiles()

            End If

        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

End Class
