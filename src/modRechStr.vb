' Shared helpers used across the program. Conversion functions swallow exceptions and return a
' default (0, False or an empty string) instead of throwing. Path helpers append backslashes, list
' directory entries with the stateful VB Dir function, and check drives through the Win32
' GetLogicalDriveStringsA call. The module also holds the program-wide cPN and cFile instances and
' an sMsg text buffer.
Option Compare Text

Module modRechStr
    ''' <summary>
    ''' hwMsgPlus prepends each new line, so the newest message comes first.
    ''' </summary>
    Public sMsg As String
    ''' <summary>
    ''' Win32 file attribute bit values, for use as the lAttribute of DirListe or as the flag of
    ''' Flag_IsSet.
    ''' </summary>
    Public Const FILE_ATTRIBUTE_ARCHIVE As Integer = 32
    Public Const FILE_ATTRIBUTE_DIRECTORY As Integer = 16
    Public Const FILE_ATTRIBUTE_HIDDEN As Integer = 2
    Public Const FILE_ATTRIBUTE_NORMAL As Integer = 128
    Public Const FILE_ATTRIBUTE_READONLY As Integer = 1
    Public Const FILE_ATTRIBUTE_SYSTEM As Integer = 4
    Public Const FILE_ATTRIBUTE_TEMPORARY As Integer = 256
    ''' <summary>
    ''' Single shared instance, used by clsWS for ini settings, the temp path and error reporting.
    ''' </summary>
    Public cPN As New clsPN
    Public cFile As New clsfile

    ''' <summary>
    ''' Nothing passes through as Nothing. A value that cannot be converted to text, such as DBNull,
    ''' gives "".
    ''' </summary>
    Function c_str(v) As String
        Try
            c_str = v

        Catch ex As Exception
            c_str = ""
        End Try
    End Function

    ''' <summary>
    ''' CInt rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. Non-numeric or null input gives
    ''' 0.
    ''' </summary>
    Public Function c_int(ByVal v) As Integer
        Try
            Return CInt(v)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Example: "C:\a" and "b" give "C:\a\b\", while an empty sAddDir gives "C:\a\".
    ''' </summary>
    Public Function str_PathAdd(ByVal sPath As String, ByVal sAddDir As String, Optional ByVal sSlash As String = "\") As String
        Try
            If Right(sPath, 1) <> sSlash Then sPath = sPath & sSlash
            If Len(sAddDir) Then sPath = sPath & sAddDir
            If Right(sPath, 1) <> sSlash Then sPath = sPath & sSlash
            str_PathAdd = sPath

        Catch ex As Exception
            cPN.hwErr("clsRechStr.str_PathAdd", ex.Message)
        End Try
    End Function

    Public Function c_date(v) As Double
        Try
            ' A number is taken as the date's serial value; a date or date text gives its serial
            ' value, e.g. "2026-12-16" gives 46372. Anything else gives 0.
            If IsNumeric(v) Then
                c_date = c_dbl(v)
            Else
                c_date = CDate(v).ToOADate
            End If

        Catch ex As Exception
            c_date = 0
        End Try
    End Function

    Public Function c_dbl(v) As Double
        Try
            Return CDbl(v)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function c_bool(v) As Boolean
        Try
            Return CBool(v)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Cuts the first piece from sText and leaves the trimmed rest in sText; the search ignores
    ''' case. For "abc; def" with ";", i is 4, "abc" is returned, and Right takes 8-4-1+1 = 4
    ''' characters, " def", which trims to "def". Without a separator, the whole text is returned
    ''' and sText becomes "".
    ''' </summary>
    Public Function af_txtTrennen(ByRef sText As String, sTrennz As String) As String
        Try
            Dim i As Integer

            i = InStr(1, sText, sTrennz, vbTextCompare)
            If i Then
                af_txtTrennen = Left(sText, i - 1)
                sText = Right(sText, Len(sText) - i - Len(sTrennz) + 1)
            Else
                af_txtTrennen = sText
                sText = ""
            End If
            sText = Trim(sText)

        Catch ex As Exception
            cPN.hwErr("clsRechStr.af_txtTrennen", ex.Message)
        End Try
    End Function

    Public Function c_lng(ByVal v) As Integer
        Try
            Return CInt(v)
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Joins the matches with sTrennzeichen and puts their count in iCount. For example, a.txt and
    ''' b.txt with ";" give "a.txt;b.txt" and 2. An empty path returns Nothing and leaves iCount
    ''' unchanged. Because Dir keeps global state, another Dir call made during the loop would break
    ''' the listing.
    ''' </summary>
    Public Function DirListe(ByVal sPath As String, ByVal sFilter As String, ByVal sTrennzeichen As String, Optional ByRef iCount As Integer = 0, Optional lAttribute As Integer = 0) As String
        Dim sFile As String
        Dim i As Integer

        Try
            If Len(sPath) Then
                sFile = Dir(c_Path(sPath) & sFilter, lAttribute)
                DirListe = sFile
                If Len(sFile) Then i = 1
                Do While Len(sFile)
                    sFile = Dir()
                    If Len(sFile) Then
                        i = i + 1
                        DirListe = DirListe & sTrennzeichen & sFile
                    End If
                Loop
                iCount = i
            End If

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' An empty path stays empty instead of becoming a lone separator.
    ''' </summary>
    Function c_Path(ByVal sPath As String, Optional ByVal sSlash As String = "\") As String
        Try
            If Len(sPath) Then
                If Right(sPath, 1) <> sSlash Then sPath = sPath & sSlash
            End If
            c_Path = sPath

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns -1 or 0. UNC paths skip the drive check; local paths need their drive letter
    ''' present. Dir with vbDirectory then has to find a match, and a file with that name also
    ''' counts.
    ''' </summary>
    Function path_IsExist(ByVal sPath As String) As Integer
        Try
            If Left(sPath, 2) = "\\" Then
                path_IsExist = True
            Else
                If lw_IsExist(sPath) Then path_IsExist = True
            End If
            If path_IsExist Then
                If Len(Dir(sPath, vbDirectory)) Then
                    path_IsExist = True
                Else
                    path_IsExist = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Uses only the first character, so "d" and "D:\x" both test "D:\" against the drive list. The
    ''' search ignores case. Returns -1 if found, else 0, and empty input gives 0.
    ''' </summary>
    Function lw_IsExist(ByVal sLW As String) As Integer
        Dim sLaufwerke As String
        Dim lBufferLength As Integer
        Try
            If Len(sLW) Then
                sLW = Left(sLW, 1) & ":\"
                lBufferLength = 1024
                sLaufwerke = Space(lBufferLength)
                ' The API fills the space buffer with the null-separated drive roots, so InStr can
                ' search it directly.
                wa32_GetLogicalDriveStrings(lBufferLength, sLaufwerke)
                If InStr(sLaufwerke, sLW, vbTextCompare) Then
                    lw_IsExist = True
                Else
                    lw_IsExist = 0
                End If
            End If

        Catch ex As Exception
        End Try
    End Function


    Public Declare Function wa32_GetLogicalDriveStrings Lib "kernel32" Alias _
    "GetLogicalDriveStringsA" (ByVal nBufferLength As Integer, ByVal _
    lpBuffer As String) As Integer


    ''' <summary>
    ''' Only sEinfVar is used; it is prepended to sMsg on a new line.
    ''' </summary>
    Public Function hwMsgPlus(lTextID As Integer, sEinfVar As String, vonProz As Integer, bisProz As Integer)
        Try
            sMsg = sEinfVar & System.Environment.NewLine & sMsg

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Example: flags 33 And ARCHIVE 32 gives 32, which is non-zero, so the result is -1; with flag
    ''' 2 it is 0.
    ''' </summary>
    Public Function Flag_IsSet(ByVal vflags, ByVal vflag) As Integer
        Try
            Flag_IsSet = (vflags And vflag) <> 0
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the text before the first null character, such as in a buffer filled by an API call,
    ''' or the whole string when there is none.
    ''' </summary>
    Public Function af_StrZero2Str(ByVal cString As String) As String
        Dim iEndeZero As Integer

        Try
            iEndeZero = InStr(cString, vbNullChar, vbTextCompare)
            If iEndeZero Then
                af_StrZero2Str = Left(cString, iEndeZero - 1)
            Else
                af_StrZero2Str = cString
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Shows sText in a message box; sNr is not used.
    ''' </summary>
    Public Function hwMsg_OK(ByVal sNr As String, ByVal sText As String) As String
        Try
            MsgBox(sText)

        Catch ex As Exception
        End Try
    End Function

End Module
