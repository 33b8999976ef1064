Imports System.Threading
Imports FTP_Client20.org.pn_software.www

Public Class TransferTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this Reset call runs before each test and no
    ''' test sees files, settings or status rows left by another.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' Gives bare file names, not paths, directly inside the store folder; subfolders are not
    ''' searched, and a missing folder yields an empty array so Assert.Empty still passes.
    ''' </summary>
    Private Function Listed(ByVal sFolder As String) As String()
        Dim asNames As New List(Of String)
        If Directory.Exists(Path.Combine(Store, sFolder)) Then
            For Each s As String In Directory.GetFiles(Path.Combine(Store, sFolder))
                asNames.Add(Path.GetFileName(s))
            Next
        End If
        Return asNames.ToArray()
    End Function

    <Fact>
    Public Sub Main_SendsThenReceivesAndPrintsProgress()
        ' One outgoing file on this side and one waiting file on the service side let a single
        ' Main run show both directions in the console counts.
        File.WriteAllText(Path.Combine(Data, "Mobil", "mob_12_Buo_Pos_5.xml"), "<pos/>")
        ServiceFile("Firma", "Auftrag_7.xml", "<auftrag/>")
        Dim sOut As New StringWriter
        Dim stdout As TextWriter = Console.Out
        ' Console output is captured so the counts can be checked; the Finally puts the old writer
        ' back even when Main throws, so later tests do not write into sOut.
        Console.SetOut(sOut)
        Try
            Assert.Empty(MsgBoxes(AddressOf modAllg.Main))
        Finally
            Console.SetOut(stdout)
        End Try
        Assert.Contains("1 Datei(en) gesendet", sOut.ToString())
        Assert.Contains("1 Datei(en) abgerufen", sOut.ToString())
        Assert.Equal("<auftrag/>", File.ReadAllText(Path.Combine(Data, "Firma", "Auftrag_7.xml")))
    End Sub

    <Fact>
    Public Sub senden_PutsEachFileMovesItToBakAndRecordsIt()
        ' The name mob_12_Buo_Pos_5.xml is traced into the status row below: "Buo_Pos" comes
        ' first, the trailing 5 second and the 12 after "mob_" third, both as Long.
        File.WriteAllText(Path.Combine(Data, "Mobil", "mob_12_Buo_Pos_5.xml"), "<pos/>")
        Assert.Empty(MsgBoxes(Sub() Call New clsWS().senden()))
        Assert.Equal({"mob_12_Buo_Pos_5.xml"}, Listed("Mobil"))
        Assert.True(File.Exists(Path.Combine(Data, "Mobil", "bak", "mob_12_Buo_Pos_5.xml")))
        Assert.False(File.Exists(Path.Combine(Data, "Mobil", "mob_12_Buo_Pos_5.xml")))
        Assert.Equal(New Object() {"Buo_Pos", 5L, 12L, "Gesendet", "mob_12_Buo_Pos_5.xml"}, Status()(0))
    End Sub

    <Fact>
    Public Sub senden_FromAMobilePCLandsInTheOfficeFolder()
        ' With PC type "2" the file is read from Data\Firma and arrives in the store's Firma
        ' folder, while the Mobil folder stays empty.
        Ini("MobilPC_PCType", "2")
        File.WriteAllText(Path.Combine(Data, "Firma", "Prot_3.rtf"), "{\rtf}")
        Assert.Empty(MsgBoxes(Sub() Call New clsWS().senden()))
        Assert.Equal({"Prot_3.rtf"}, Listed("Firma"))
        Assert.Empty(Listed("Mobil"))
    End Sub

    <Fact>
    Public Sub senden_WithAWrongPasswordKeepsTheFile()
        Ini("MobilPC_WSPassword", "falsch")
        File.WriteAllText(Path.Combine(Data, "Mobil", "Auftrag_1.xml"), "<a/>")
        ' A rejected password shows exactly one message, leaves the file in place and writes no
        ' status row.
        Assert.Equal({"Passwort falsch"}, MsgBoxes(Sub() Call New clsWS().senden()))
        Assert.True(File.Exists(Path.Combine(Data, "Mobil", "Auftrag_1.xml")))
        Assert.Empty(Status())
    End Sub

    <Fact>
    Public Sub Empfangen_OnTheOfficePCFetchesUnpacksAndAcknowledges()
        ServiceFile("Firma", "Auftrag_7.xml", "<auftrag/>")
        Assert.Empty(MsgBoxes(Sub() Call New clsWS().Empfangen()))
        Assert.Equal("<auftrag/>", File.ReadAllText(Path.Combine(Data, "Firma", "Auftrag_7.xml")))
        ' After the file is saved locally it no longer appears in the store, so fetching also
        ' removes it on the service side.
        Assert.Empty(Listed("Firma"))
    End Sub

    <Fact>
    Public Sub Empfangen_WithAWrongPasswordShowsTheServiceErrorAndFetchesNothing()
        Ini("MobilPC_WSPassword", "falsch")
        ServiceFile("Firma", "Auftrag_7.xml", "<auftrag/>")
        Dim shown As List(Of String) = MsgBoxes(Sub() Call New clsWS().Empfangen())
        ' StartsWith is used because only the start of the shown text is fixed.
        Assert.StartsWith("Passwort falsch", shown(0))
        Assert.False(File.Exists(Path.Combine(Data, "Firma", "Auftrag_7.xml")))
        Assert.Equal({"Auftrag_7.xml"}, Listed("Firma"))
    End Sub

    <Fact>
    Public Sub getFirmaFile_FetchesNoNameOutsideTheReceiveFolderAndReportsAMissingFile()
        ServiceFile("Firma", "x.xml", "<x/>")
        Dim cWS As New clsWS
        ' A name that climbs out of the receive folder returns False without a message and writes
        ' nothing one level above Data.
        Assert.Empty(MsgBoxes(Sub() Assert.False(cWS.getFirmaFile("..\x.xml"))))
        Assert.False(File.Exists(Path.Combine(Data, "x.xml")))
        ' A missing name, by contrast, returns False and shows exactly this one message, and the
        ' existing x.xml stays in the store.
        Assert.Equal({"Datei fehlt.xml nicht vorhanden"}, MsgBoxes(Sub() Assert.False(cWS.getFirmaFile("fehlt.xml"))))
        Assert.Equal({"x.xml"}, Listed("Firma"))
    End Sub

    <Fact>
    Public Sub Empfangen_OnAMobilePCFetchesTheFilesOfEachMobilPCEmployee()
        Ini("MobilPC_PCType", "2")
        ' Employee 12 is registered as 'Mobil_PC' and 13 as 'Handy', so only mob_12's file is
        ' fetched and mob_13's stays in the store.
        Sql(Path.Combine(Root, "db", "BlgEinst.mdb"), "INSERT INTO MitarbMobileGeraet VALUES (12, 'Mobil_PC'), (13, 'Handy')")
        ServiceFile("Mobil", "mob_12_Buo_Pos_5.xml", "<pos/>")
        ServiceFile("Mobil", "mob_13_Buo_Pos_6.xml", "<pos/>")
        Assert.Empty(MsgBoxes(Sub() Call New clsWS().Empfangen()))
        ' Data\Mobil is read with Directory.GetFiles directly because Listed looks in the store,
        ' not in Data.
        Assert.Equal({"mob_12_Buo_Pos_5.xml"}, Directory.GetFiles(Path.Combine(Data, "Mobil")).Select(Function(s) Path.GetFileName(s)).ToArray())
        Assert.Equal({"mob_13_Buo_Pos_6.xml"}, Listed("Mobil"))
    End Sub

    <Fact>
    Public Sub Client_TakesItsUrlFromMySettings_AndAnswersBlockingAndAsync()
        Dim ws As New PNSoftwareFiletransfer
        Assert.Equal(My.MySettings.Default.PNFtpClient_org_pn_software_www_PN_x0020_Software_x0020_Filetransfer, ws.Url)
        Assert.StartsWith("http://localhost:", ws.Url)
        ServiceFile("Firma", "a.xml", "") : ServiceFile("Firma", "b.xml", "")
        ' The settings URL only points at localhost, so the client is redirected to the URL clsWS
        ' uses before any call.
        ws.Url = New clsWS().Url
        Dim blocking As clsFilelistResponse = ws.GetFirmaFileList("", Passwort, "8.00.00", "kunde1", "")
        Dim asyncArgs As GetFirmaFileListCompletedEventArgs = Nothing
        Dim done As New ManualResetEvent(False)
        AddHandler ws.GetFirmaFileListCompleted, Sub(sender, e)
                                    asyncArgs = e
                                    done.Set()
                                End Sub
        ws.GetFirmaFileListAsync("", Passwort, "8.00.00", "kunde1", "")
        ' The handler sets the event from the completion callback; the wait gives up after 20
        ' seconds so a lost callback fails the test instead of hanging it.
        Assert.True(done.WaitOne(20000))
        Assert.Equal("a.xml;b.xml", blocking.Filelist)
        Assert.Equal(blocking.Filelist, asyncArgs.Result.Filelist)
    End Sub

    <Fact>
    Public Sub Client_RaisesAServiceFaultThroughResult()
        Dim ws As New PNSoftwareFiletransfer With {.Url = New clsWS().Url}
        Dim asyncArgs As TestGetCompletedEventArgs = Nothing
        Dim done As New ManualResetEvent(False)
        AddHandler ws.TestGetCompleted, Sub(sender, e)
                                    asyncArgs = e
                                    done.Set()
                                End Sub
        ws.TestGetAsync()
        Assert.True(done.WaitOne(20000))
        Assert.IsType(Of Web.Services.Protocols.SoapException)(asyncArgs.Error)
        ' The fault arrives in Error as a SoapException, and reading Result rethrows it wrapped in
        ' a TargetInvocationException.
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() asyncArgs.Result)
    End Sub
End Class
