Imports System.Drawing

''' <summary>
''' Ticks are counted in 100 ns, so ten million make one second.
''' </summary>
Public Class DartSampleUtilsTests
    ''' <summary>
    ''' Now.Ticks minus a multiple of Second gives a start time that many seconds in the past.
    ''' </summary>
    Private Const Second As Long = 10000000

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub GetPercentage_RoundsAndGivesZeroWithoutSize()
        ' 2 of 3 is 66.7 percent, which comes back rounded up to 67; a total size of 0 gives 0
        ' instead of a division by zero.
        Assert.Equal(67L, GetPercentage(2, 3))
        Assert.Equal(0L, GetPercentage(2, 0))
    End Sub

    <Fact>
    Public Sub GetTransferRate_ScalesToKBpsAndMBps()
        ' Over 100 seconds, 153600 bytes is 1536 a second, or 1.5 after dividing by 1024, and
        ' 209715200 bytes is 2 after dividing by 1024 twice. 50010 bytes is 500.1 a second, shown
        ' as 500. A start of -1 gives an empty text.
        Assert.Equal("1.5 KBps", GetTransferRate(Now.Ticks - 100 * Second, 153600))
        Assert.Equal("2.0 MBps", GetTransferRate(Now.Ticks - 100 * Second, 209715200))
        Assert.Equal("500 Bps", GetTransferRate(Now.Ticks - 100 * Second, 50010))
        Assert.Equal("", GetTransferRate(-1, 1000))
    End Sub

    <Fact>
    Public Sub GetTimeRemaining_FromTheRateSoFar()
        ' 10000 bytes in 100 seconds is 100 a second, so the 720000 bytes still to go take 7200
        ' seconds, or 2 hours; a total of 0 gives an empty text.
        Assert.Equal("2 Hours", GetTimeRemaining(Now.Ticks - 100 * Second, 10000, 10000 + 100 * 7200))
        Assert.Equal("", GetTimeRemaining(Now.Ticks - 100 * Second, 10000, 0))
    End Sub

    <Fact>
    Public Sub GetColorString_NamedHexOrEmpty()
        Assert.Equal("Red", GetColorString(Color.Red))
        ' A colour without a known name is written as # followed by two hex digits each for red,
        ' green and blue.
        Assert.Equal("#0AFF00", GetColorString(Color.FromArgb(10, 255, 0)))
        Assert.Equal("Empty", GetColorString(Color.Empty))
    End Sub

    <Fact>
    Public Sub AddToDebugLog_AppendsEachEntryWithItsDirection()
        Dim sLog As String = Path.Combine(Data, "debug.log")
        AddToDebugLog(sLog, "USER x", True)
        AddToDebugLog(sLog, "331 ok", False)
        ' An entry that was sent (True) is marked --->, one that was received is marked <---, and
        ' each is written after a line break.
        Assert.Equal(vbCrLf & "---> USER x" & vbCrLf & "<--- 331 ok", File.ReadAllText(sLog))
    End Sub

    <Fact>
    Public Sub RegistrySetting_IsSavedAndReadBack()
        SaveDartSampleSetting("FTPClient20Tests", "Server", "localhost")
        SaveDartSampleSettingAsObject("FTPClient20Tests", "Port", 2121)
        Assert.Equal("localhost", GetDartSampleSetting("FTPClient20Tests", "Server"))
        Assert.Equal(2121, GetDartSampleSettingAsObject("FTPClient20Tests", "Port"))
        Assert.Equal("vorgabe", GetDartSampleSetting("FTPClient20Tests", "Fehlt", "vorgabe"))
    End Sub

    <Fact>
    Public Sub FilenameAndPath_SplitAtTheLastSeparatorOfEitherKind()
        ' The last \ or / decides the split, whichever kind it is, and the path part keeps that
        ' separator.
        Assert.Equal("c.txt", DartSampleUtils.GetFilename("C:\a/b\c.txt"))
        Assert.Equal("C:\a/b\", DartSampleUtils.GetPath("C:\a/b\c.txt"))
        Assert.Equal("", DartSampleUtils.GetPath("c.txt"))
    End Sub
End Class
