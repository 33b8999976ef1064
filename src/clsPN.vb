' Holds the two DAO databases the program works with and gives access to its settings. The
' constructor reads the program and data folders from hw2000.ini in the current working directory
' through the Win32 GetPrivateProfileString call, then opens hwini.mdb and BlgEinst.mdb. GetIni
' and SetIni read and write Grp/Var/Wert rows of the INI table in hwini.mdb, so they need the
' constructor to have opened it. Errors are reported through MsgErr and leave the affected value
' at its default instead of being thrown.
Option Compare Text
Option Explicit On
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO
Public Class clsPN
    ''' <summary>
    ''' DAO engine whose first workspace opens both databases; it lives as long as the instance.
    ''' </summary>
    Private dbEngine As New dao.DBEngine
    Public Const dbOpenDynaset As Integer = dao.RecordsetTypeEnum.dbOpenDynaset
    Private _dbINI As dao.Database
    Private _dbBlgEinst As dao.Database

    ''' <summary>
    ''' Win32 call that copies the value into the buffer, cut to nSize, or copies the default when
    ''' the section or key is missing.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", SetLastError:=True)> _
    Private Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' Assigned only in New; it is Nothing if opening failed, in which case GetIni and SetIni fail
    ''' and report through MsgErr.
    ''' </summary>
    Public ReadOnly Property dbINI() As dao.Database
        Get
            Try
                dbINI = _dbINI
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    Public ReadOnly Property dbBlgEinst() As dao.Database
        Get
            Try
                dbBlgEinst = _dbBlgEinst
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' The result is joined directly to file names, as with hwini.mdb in New, so it relies on
    ''' c_Path being given "\" as the trailing separator.
    ''' </summary>
    Public ReadOnly Property PathApp() As String
        Get
            Try
                PathApp = c_Path(af_GetIniItem("System", "Programmpfad"), "\")
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    Public ReadOnly Property PathTemp() As String
        Get
            Try
                ' Takes the parent of the current working directory plus Temp, so working in
                ' C:\App\Bin gives C:\App\Temp\.
                Dim DirInfo As DirectoryInfo = New DirectoryInfo("..")
                PathTemp = DirInfo.FullName & "\Temp\"
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Shows the message with the function name in parentheses on the next line, in an OK-only box.
    ''' </summary>
    Public Sub hwErr(ByVal sFunction As String, ByVal sMeldung As String)
        Try
            Dim s As String
            s = sMeldung & vbLf & "(" & sFunction & ")"
            MsgBox(s, MsgBoxStyle.OkOnly, "Hinweis-Meldung")
        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the row if it exists and inserts it if not. The parameters keep quotes in the values
    ''' out of the SQL. Text and numbers are stored as passed; a Boolean is stored as -1 or 0, which is
    ''' why readers test for nonzero.
    ''' </summary>
    Public Function SetIni(ByVal sGrp As String, ByVal sVar As String, ByVal wert As Object) ' Update Ini-Werte
        Dim dbKD As dao.Recordset
        Dim sSQL As String
        Dim qdKD As dao.QueryDef
        Try
            If TypeOf wert Is Boolean Then wert = CInt(wert)
            sSQL = "PARAMETERS pGrp Text ( 255 ), pVar Text ( 255 ); Select * From INI Where Grp = pGrp and Var = pVar;"
            qdKD = dbINI.CreateQueryDef("", sSQL)
            qdKD.Parameters("pGrp").Value = sGrp
            qdKD.Parameters("pVar").Value = sVar
            dbKD = qdKD.OpenRecordset(dao.RecordsetTypeEnum.dbOpenDynaset)
            ' When no Grp/Var row matches, one is inserted with both keys, so the first write of a
            ' setting creates it.
            If dbKD.EOF Then
                dbKD.AddNew()
                dbKD.Fields("Grp").Value = sGrp
                dbKD.Fields("Var").Value = sVar
                dbKD.Fields("Wert").Value = wert
            Else
                dbKD.Edit()
                dbKD.Fields("Wert").Value = wert
            End If
            ' Commits either the new or the edited row; the recordset and the temporary query are
            ' then closed.
            dbKD.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            dbKD.Close()
            qdKD.Close()
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns Wert as stored and untyped; when no row matches or an error occurs it returns
    ''' Nothing, and callers convert the result with c_str, c_int or c_bool.
    ''' </summary>
    Public Function GetIni(ByVal sGrp As String, ByVal sVar As String)
        Dim dbKD As dao.Recordset
        Dim sSQL As String
        Dim qdKD As dao.QueryDef
        Try
            sSQL = "PARAMETERS pGrp Text ( 255 ), pVar Text ( 255 ); Select * From INI Where Grp = pGrp and Var = pVar"
            qdKD = dbINI.CreateQueryDef("", sSQL)
            qdKD.Parameters("pGrp").Value = sGrp
            qdKD.Parameters("pVar").Value = sVar
            dbKD = qdKD.OpenRecordset()
            If Not dbKD.EOF Then
                GetIni = dbKD.Fields("Wert").Value
            End If
            dbKD.Close()
            qdKD.Close()
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    Private Function Get_SollDBFullName(ByVal sDB As String) As String
        Try
            Dim sDatenPath As String            ' Datenbankpfad
            Dim sDBPath As String               ' ggf. Sonderdatenbankpfad (Buchhaltung)
            sDatenPath = c_Path(af_GetIniItem("System", "Datenpfad"), "\")
            ' Uses a per-database folder from the [Datenbanken] section of hw2000.ini, else the
            ' general data folder, while HwIni.Mdb always comes from the program folder. Under
            ' Option Compare Text the name test is case-insensitive, so "BlgEinst.mdb" with no
            ' entry becomes Datenpfad & "BlgEinst.mdb".
            sDBPath = c_Path(af_GetIniItem("Datenbanken", sDB), "\")
            If Len(sDBPath) = 0 Then sDBPath = sDatenPath
            If sDB = "HwIni.Mdb" Then sDBPath = PathApp()
            Get_SollDBFullName = sDBPath & sDB
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    Public Function af_GetIniItem(ByVal section As String, ByVal key As String) As String
        Try
            ' Uses the current working directory, not the executable's folder, so which INI file
            ' is found depends on where the program was started.
            Dim DirInfo As DirectoryInfo = New DirectoryInfo(".")
            Dim PathCurr As String = DirInfo.FullName & "\" ' Pfad der Anwendung
            af_GetIniItem = wac_GetPrivateProfileString(section, key, PathCurr & "hw2000.ini")
        Catch ex As Exception
            MsgErr(ex)
        End Try

    End Function
    Public Function wac_GetPrivateProfileString(ByVal sSection As String, ByVal sKey As String, ByVal sFilename As String) As String
        Dim sReturn As StringBuilder    ' Returnstring        

        Try
            ' The buffer holds 255 characters, so longer values come back truncated, and a missing
            ' key gives an empty string through the "" default.
            sReturn = New StringBuilder(255)
            GetPrivateProfileString(sSection, sKey, "", sReturn, sReturn.Capacity, sFilename)
            wac_GetPrivateProfileString = sReturn.ToString
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function
    Public Function DirListe(ByVal sPath As String, ByVal sFilter As String, ByVal sTrennzeichen As String, Optional ByRef iCount As Integer = 0, Optional ByVal lAttribute As Long = 0) As String
        ' iCount = Anzahl Elemente
        Dim iAnz As Integer
        Try
            ' Nothing is returned and iCount is left unchanged when the path is empty or does not
            ' exist.
            If Len(sPath) Then
                If path_IsExist(sPath) Then

                    Dim s As String

                    ' The first Dir call starts the search with the pattern and attributes, and
                    ' each later parameterless Dir returns the next match until it returns an
                    ' empty string. For example, a.txt and b.txt with separator ";" give
                    ' "a.txt;b.txt" and iCount 2.
                    s = Dir(c_Path(sPath, "\") & sFilter, lAttribute)
                    DirListe = s
                    If Len(s) Then iAnz = 1
                    Do While Len(s)
                        s = Dir()
                        If Len(s) Then
                            iAnz += 1
                            DirListe = DirListe & sTrennzeichen & s
                        End If
                    Loop
                    iCount = iAnz
                End If
            End If
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Sub New()
        Try
            ' hwini.mdb is opened first; if that fails, the Catch also skips BlgEinst.mdb, leaving
            ' both databases Nothing.
            _dbINI = dbEngine.Workspaces(0).OpenDatabase(PathApp & "hwini.mdb")
            _dbBlgEinst = dbEngine.Workspaces(0).OpenDatabase(Get_SollDBFullName("BlgEinst.mdb"))
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Sub

End Class
