''' <summary>
''' Checks how settings pass from the INI table in hwini.mdb and from hw2000.ini into the properties
''' of clsMobil, clsWS and clsPN. Each test starts from the office-PC settings that Reset writes and
''' changes single Impex values with Ini, or removes rows with Sql, before it reads the derived
''' property. The PC type decides which local folder and which service folder serve for sending and
''' which for receiving. Faults are provoked by deleting rows, renaming a table or pointing the
''' current directory at an empty folder, and each is expected to show exactly one message box, or
''' none where a missing value is allowed.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' The test runner makes a new instance, and so a new clsMobil, for each test.
    ''' </summary>
    Private ReadOnly cMobil As New clsMobil

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub SetIni_InsertsThenUpdatesTheSameRow_GetIniReadsIt()
        cPN.SetIni("Test", "Zahl", 5)
        Assert.Equal("5", cPN.GetIni("Test", "Zahl"))
        cPN.SetIni("Test", "Zahl", 7)
        Assert.Equal("7", cPN.GetIni("Test", "Zahl"))
        ' Setting the same group and name twice leaves one row, so SetIni updates an existing row
        ' instead of adding a second.
        Assert.Single(Sql(Path.Combine(Work, "hwini.mdb"), "SELECT * FROM INI WHERE Grp = 'Test'"))
        Assert.Null(cPN.GetIni("Test", "Fehlt"))
        ' A value with backslashes is stored and read back unchanged, with no message.
        Assert.Empty(MsgBoxes(Sub() cPN.SetIni("Test", "Pfad", "C:\daten")))
        Assert.Equal("C:\daten", cPN.GetIni("Test", "Pfad"))
    End Sub

    <Fact>
    Public Sub Flags_AreSetAndReadBack()
        cMobil.eventSendenEmpfangen = True
        Assert.True(cMobil.eventSendenEmpfangen)
        cMobil.eventSendenEmpfangen = False
        Assert.False(cMobil.eventSendenEmpfangen)
        cMobil.IsCmdSendenEmpfangen = True
        ' True is stored in the INI table as "-1".
        Assert.Equal("-1", cPN.GetIni("Impex", "MobilPC_CmdEmpfangen"))
        Assert.True(cMobil.IsCmdSendenEmpfangen)
    End Sub

    <Fact>
    Public Sub OfficePC_SendsFromMobilAndReceivesIntoFirma()
        Ini("MobilPC_FTPDatenpfad", "/pn")
        ' Reset set MobilPC_PCType to 1, for which IsMobilPC gives 0: the office sends from Mobil
        ' and receives into Firma, and the service paths are MobilPC_FTPDatenpfad joined with "/".
        Assert.Equal(0, cMobil.IsMobilPC)
        Assert.Equal(Data & "\Mobil\", cMobil.PCPathSend)
        Assert.Equal(Data & "\Firma\", cMobil.PCPathEmpf)
        Assert.Equal("/pn/Mobil/", cMobil.FTPPathSend)
        Assert.Equal("/pn/Firma/", cMobil.FTPPathEmpf)
    End Sub

    <Fact>
    Public Sub MobilePC_SendsFromFirmaAndReceivesIntoMobil()
        ' Type 2 swaps both pairs of folders against the office PC.
        Ini("MobilPC_PCType", "2")
        Ini("MobilPC_FTPDatenpfad", "/pn")
        Assert.NotEqual(0, cMobil.IsMobilPC)
        Assert.Equal(Data & "\Firma\", cMobil.PCPathSend)
        Assert.Equal(Data & "\Mobil\", cMobil.PCPathEmpf)
        Assert.Equal("/pn/Firma/", cMobil.FTPPathSend)
        Assert.Equal("/pn/Mobil/", cMobil.FTPPathEmpf)
    End Sub

    <Fact>
    Public Sub ClientIntervall_InMillisecondsFromTheProtocolsOwnKey()
        Ini("MobilPC_WSClientIntervall", "5")
        Ini("MobilPC_FTPClientIntervall", "2")
        Assert.False(cMobil.Protokoll_IsWS)
        ' The interval is taken in minutes: 2 gives 2 × 60000 = 120000 ms while the FTP key
        ' applies, and 5 gives 300000 ms once the web service is chosen.
        Assert.Equal(120000, cMobil.ClientIntervall)
        Ini("MobilPC_WSSendenEmpfangen", "True")
        Assert.True(cMobil.Protokoll_IsWS)
        Assert.Equal(300000, cMobil.ClientIntervall)
        ' Text that is no truth value counts as false, so the FTP protocol applies again.
        Ini("MobilPC_WSSendenEmpfangen", "kein Wahrheitswert")
        Assert.False(cMobil.Protokoll_IsWS)
    End Sub

    <Fact>
    Public Sub ServiceSettings_ComeFromTheIniTable()
        Dim cWS As New clsWS
        ' The three values come from MobilPC_WSPassword, MobilPC_WSBenutzer and MobilPC_WSUrl as
        ' Reset wrote them.
        Assert.Equal(Passwort, cWS.Passwort)
        Assert.Equal("kunde1", cWS.Ordner)
        Assert.Equal("http://localhost:" & Port & "/Filetransfer.asmx", cWS.Url)
        Sql(Path.Combine(Work, "hwini.mdb"), "DELETE FROM INI WHERE Var IN ('MobilPC_WSUrl', 'MobilPC_WSPassword')")
        ' Once the rows are gone, Url gives Nothing silently while Passwort gives Nothing and
        ' shows one message box.
        Assert.Empty(MsgBoxes(Sub() Assert.Null(cWS.Url)))
        Assert.Single(MsgBoxes(Sub() Assert.Null(cWS.Passwort)))
    End Sub

    <Fact>
    Public Sub Status_Add_SplitsTheNameIntoTableKeyAndEmployee()
        cMobil.Status_Add("Gesendet", "mob_12_Buo_Pos_5.xml")
        cMobil.Status_Add("Empfangen", "Auftrag_7.xml")
        Dim rows As List(Of Object()) = Status()
        ' In mob_12_Buo_Pos_5.xml the mob_ prefix gives employee 12, the last part 5 the key and
        ' the middle part the table; Auftrag_7.xml has no prefix and gives employee 0.
        Assert.Equal(New Object() {"Buo_Pos", 5L, 12L, "Gesendet", "mob_12_Buo_Pos_5.xml"}, rows(0))
        Assert.Equal(New Object() {"Auftrag", 7L, 0L, "Empfangen", "Auftrag_7.xml"}, rows(1))
        ' With the table renamed the insert fails and shows one message; Finally restores the name
        ' so that later tests find the table.
        Sql(Path.Combine(Root, "db", "BlgEinst.mdb"), "ALTER TABLE Mobilstatus RENAME TO Alt")
        Try
            Assert.Single(MsgBoxes(Sub() cMobil.Status_Add("Gesendet", "Auftrag_8.xml")))
        Finally
            Sql(Path.Combine(Root, "db", "BlgEinst.mdb"), "ALTER TABLE Alt RENAME TO Mobilstatus")
        End Try
    End Sub

    <Fact>
    Public Sub IniFile_GivesPathsAndOpensBothDatabases()
        ' Section names match regardless of case, a missing key gives an empty text, and the
        ' 300-character Lang value comes back cut to 254.
        Assert.Equal(Work, cPN.af_GetIniItem("system", "PROGRAMMPFAD"))
        Assert.Equal("", cPN.af_GetIniItem("System", "Fehlt"))
        Assert.Equal(254, cPN.af_GetIniItem("Test", "Lang").Length)
        ' Get_SollDBFullName is private and is reached by reflection; each database comes from its
        ' own folder: [Datenbanken], Datenpfad or Programmpfad.
        Dim soll As Reflection.MethodInfo = GetType(clsPN).GetMethod("Get_SollDBFullName", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.Equal(Path.Combine(Root, "db") & "\BlgEinst.mdb", soll.Invoke(cPN, {"BlgEinst.mdb"}))
        Assert.Equal(Path.Combine(Root, "daten") & "\Lager.mdb", soll.Invoke(cPN, {"Lager.mdb"}))
        Assert.Equal(Work & "\hwini.mdb", soll.Invoke(cPN, {"hwini.mdb"}))
        Assert.Equal(Work & "\", cPN.PathApp)
        Assert.Equal(Root & "\Temp\", cPN.PathTemp)
        ' BlgEinst.mdb lies only in the folder that [Datenbanken] names, not in Datenpfad.
        Dim c As New clsPN
        Assert.NotNull(c.dbINI)
        Assert.NotNull(c.dbBlgEinst)
    End Sub

    <Fact>
    Public Sub clsPN_ShowsTheErrorWhereNoDatabaseIsFound()
        Dim sLeer As String = Path.Combine(Root, "leer")
        Directory.CreateDirectory(sLeer)
        ' The ini names only Programmpfad, a folder without databases.
        File.WriteAllText(Path.Combine(sLeer, "hw2000.ini"), "[System]" & vbLf & "Programmpfad=" & sLeer & vbLf)
        ' The new clsPN reads hw2000.ini from the current directory; Finally sets Work again,
        ' which the later tests rely on.
        Environment.CurrentDirectory = sLeer
        Dim c As clsPN = Nothing
        Try
            Assert.Single(MsgBoxes(Sub() c = New clsPN))
        Finally
            Environment.CurrentDirectory = Work
        End Try
        ' A database that cannot be opened leaves its property Nothing instead of throwing.
        Assert.Null(c.dbINI)
        Assert.Null(c.dbBlgEinst)
    End Sub
End Class
