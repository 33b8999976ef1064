''' <summary>
''' Checks the conversion, path, text, flag and folder helpers and the message functions of the
''' program, each from a fresh Reset. Each c_ conversion is expected to give its type's default
''' where the value does not convert, not to throw. The message tests run the calls inside MsgBoxes,
''' which closes each box and returns its text, so the order of the texts is the order of the calls.
''' The DirListe tests run the module's and cPN's version against the same folder and sort the names
''' first, since the order of the listing is not checked.
''' </summary>
Public Class RechStrTests

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub Conversions_GiveTheDefaultWhereTheValueDoesNotConvert()
        Assert.Equal("5", c_str(5))
        ' 2.5 gives 2, not 3, and text that is no number gives 0.
        Assert.Equal(2, c_int("2.5"))
        Assert.Equal(0, c_int("abc"))
        ' 5000000000 lies above the largest 32-bit integer, 2147483647, and gives 0.
        Assert.Equal(0, c_lng(5000000000L))
        Assert.Equal(1.5, c_dbl("1.5"))
        Assert.Equal(0.0, c_dbl("abc"))
        ' c_date gives the date as a Double day number, the same as ToOADate gives; a number
        ' passes through unchanged and text that is no date gives 0.
        Assert.Equal(0.0, c_date("abc"))
        Assert.Equal(New Date(2026, 12, 16).ToOADate, c_date("2026-12-16"))
        Assert.Equal(46372.0, c_date(46372))
        ' "True" and "-1" count as true; "0", other text and Nothing count as false.
        Assert.True(c_bool("True"))
        Assert.True(c_bool("-1"))
        Assert.False(c_bool("0"))
        Assert.False(c_bool("abc"))
        Assert.False(c_bool(Nothing))
    End Sub

    <Fact>
    Public Sub PathHelpers_EndWithOneSlashAndLeaveAnEmptyPathEmpty()
        ' The result always ends with one separator and an empty part adds nothing; the third
        ' argument picks "/" in place of "\".
        Assert.Equal("C:\a\b\", str_PathAdd("C:\a", "b"))
        Assert.Equal("C:\a\", str_PathAdd("C:\a\", ""))
        Assert.Equal("/ftp/Mobil/", str_PathAdd("/ftp", "Mobil", "/"))
        ' An empty path stays empty rather than turning into a lone separator.
        Assert.Equal("", c_Path(""))
        Assert.Equal("a\", c_Path("a\"))
    End Sub

    <Fact>
    Public Sub af_txtTrennen_CutsTheFirstTokenAndEmptiesTheTextAtTheEnd()
        Dim s As String = "a;b ;c"
        ' The text before the first separator is returned and s, passed by reference, keeps only
        ' the rest after it, spaces included.
        Assert.Equal("a", af_txtTrennen(s, ";"))
        Assert.Equal("b ;c", s)
        s = "rest"
        ' With no separator left the whole text is returned and s becomes empty, which ends a loop
        ' over the tokens.
        Assert.Equal("rest", af_txtTrennen(s, ";"))
        Assert.Equal("", s)
    End Sub

    <Fact>
    Public Sub FlagsAndApiBuffers()
        ' 33 is 32 + 1, the archive and read-only bits of the Windows file attributes, so the
        ' hidden bit, 2, is not set.
        Assert.NotEqual(0, Flag_IsSet(33, FILE_ATTRIBUTE_ARCHIVE))
        Assert.Equal(0, Flag_IsSet(33, FILE_ATTRIBUTE_HIDDEN))
        ' The text is cut at the first null character, as an API fills a buffer; text without one
        ' comes back whole.
        Assert.Equal("abc", af_StrZero2Str("abc" & vbNullChar & "xy"))
        Assert.Equal("abc", af_StrZero2Str("abc"))
    End Sub

    <Fact>
    Public Sub hwMsgPlus_PutsTheNewestTextInFront()
        ' sMsg is shared state, so it is cleared before the newest text is checked to be in front.
        sMsg = ""
        hwMsgPlus(0, "erste", 0, 0)
        hwMsgPlus(0, "zweite", 0, 0)
        Assert.StartsWith("zweite" & Environment.NewLine & "erste", sMsg)
    End Sub

    <Fact>
    Public Sub Messages_ShowTheirTextInAMessageBox()
        Dim shown As List(Of String) = MsgBoxes(
            Sub()
                hwMsg_OK("1", "Hallo")
                cPN.hwErr("Funktion", "Meldung")
                MsgErr(New InvalidOperationException("Fehlertext"))
            End Sub)
        ' hwErr shows the message, a line feed and then the function name in parentheses.
        Assert.Equal({"Hallo", "Meldung" & vbLf & "(Funktion)", "Fehlertext"}, shown)
    End Sub

    <Fact>
    Public Sub DirListe_ListsAFoldersFilesJoinedBySeparator()
        Dim sDir As String = Path.Combine(Data, "liste")
        Directory.CreateDirectory(sDir)
        File.WriteAllText(Path.Combine(sDir, "a.txt"), "")
        File.WriteAllText(Path.Combine(sDir, "b.txt"), "")
        For Each sListe As String In {modRechStr.DirListe(sDir, "*.*", ";"), cPN.DirListe(sDir, "*.*", ";")}
            Dim asNames() As String = Split(sListe, ";")
            Array.Sort(asNames)
            Assert.Equal({"a.txt", "b.txt"}, asNames)
        Next
        Dim iCount As Integer
        ' The optional fourth argument receives the number of files found.
        modRechStr.DirListe(sDir, "*.*", ";", iCount)
        Assert.Equal(2, iCount)
    End Sub

    <Fact>
    Public Sub DirListe_GivesNothingForAFolderThatDoesNotExist()
        Assert.NotEqual(0, lw_IsExist(Data))
        Assert.NotEqual(0, path_IsExist(Data))
        Assert.Equal(0, path_IsExist(Path.Combine(Data, "fehlt")))
        ' A folder that does not exist gives Nothing rather than an empty text.
        Assert.Null(cPN.DirListe(Path.Combine(Data, "fehlt"), "*.*", ";"))
    End Sub
End Class
