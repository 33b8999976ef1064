' The working folder that the program runs in during the tests (hw2000.ini, the two databases, the folders),
' the service stand-in, and the closing of message boxes.
Imports System.Collections
Imports System.Threading
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' All test classes share this state; the assembly attribute above runs them one after another,
''' since they share folders, databases and the current directory.
''' </summary>
Friend Module TestEnv
    Public Const Passwort As String = "geheim"
    ''' <summary>
    ''' A new GUID for each run keeps its files apart from those of other runs.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "ftpclient20-tests-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Work As String = Path.Combine(Root, "work")
    Public ReadOnly Data As String = Path.Combine(Root, "data")
    ''' <summary>
    ''' The service's folder for the Ordner kunde1, which Reset sets as MobilPC_WSBenutzer.
    ''' </summary>
    Public ReadOnly Store As String = Path.Combine(Root, "store", "kunde1")
    ''' <summary>
    ''' Chosen once by Reset and kept for the whole run, since the service listens on it from then
    ''' on.
    ''' </summary>
    Public Port As Integer
    Private ready As Boolean

    ''' <summary>
    ''' Lays out the working folder once, starts the stand-in, then empties the tables and folders and
    ''' sets the office PC's settings.
    ''' </summary>
    Public Sub Reset()
        ' Layout, databases, service and cPN are set up only on the first call, and everything
        ' after this block runs before every test.
        If Not ready Then
            For Each sDir As String In {"work", "db"}
                Directory.CreateDirectory(Path.Combine(Root, sDir))
            Next
            ' Programmpfad, Datenpfad and the [Datenbanken] entry give each database its folder;
            ' the 300-character Lang value lets a test see it cut to 254.
            File.WriteAllText(Path.Combine(Work, "hw2000.ini"), "[System]" & vbLf & "Programmpfad=" & Work & vbLf & "Datenpfad=" & Path.Combine(Root, "daten") & vbLf &
                "[Datenbanken]" & vbLf & "BlgEinst.mdb=" & Path.Combine(Root, "db") & vbLf & "[Test]" & vbLf & "Lang=" & New String("x"c, 300) & vbLf)
            ' The schema scripts lie in a db folder beside the test assembly; SQLite creates the
            ' database file when it is first opened.
            Sql(Path.Combine(Work, "hwini.mdb"), File.ReadAllText(Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "db", "hwini.sql")))
            Sql(Path.Combine(Root, "db", "BlgEinst.mdb"), File.ReadAllText(Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "db", "BlgEinst.sql")))
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            ' Port 0 lets the system pick a free port, which is read and released again for the
            ' service to listen on.
            l.Start() : Port = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
            Filetransfer.Start(Port, Path.Combine(Root, "store"), Passwort)
            Environment.CurrentDirectory = Work
            ' The program's shared clsPN opens the databases of this working folder.
            Assert.Empty(MsgBoxes(Sub() Assert.NotNull(cPN.dbINI)))
            ready = True
        End If
        ' Invariant culture makes numbers and dates convert the same on every machine, so "1.5" is
        ' one and a half.
        Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        ' The INI table is emptied in all groups, so a setting not written below is missing in
        ' each test.
        Sql(Path.Combine(Work, "hwini.mdb"), "DELETE FROM INI")
        Sql(Path.Combine(Root, "db", "BlgEinst.mdb"), "DELETE FROM Mobilstatus; DELETE FROM MitarbMobileGeraet")
        For Each sDir As String In {"data", "store", "Temp"}
            ' Deleting and creating anew removes every file a test left in data, store and Temp.
            If Directory.Exists(Path.Combine(Root, sDir)) Then Directory.Delete(Path.Combine(Root, sDir), True)
        Next
        ' Creating the bak folders also creates Firma and Mobil.
        For Each sDir As String In {"data/Firma/bak", "data/Mobil/bak", "store", "Temp"}
            Directory.CreateDirectory(Path.Combine(Root, sDir))
        Next
        ' Office PC, type 1, with the user and password the service was started with.
        Ini("MobilPC_PCDatenpfad", Data)
        Ini("MobilPC_PCType", "1")
        Ini("MobilPC_WSPassword", Passwort)
        Ini("MobilPC_WSBenutzer", "kunde1")
        Ini("MobilPC_WSUrl", "http://localhost:" & Port & "/Filetransfer.asmx")
    End Sub

    ''' <summary>
    ''' Sets an Impex value in the INI table, as the program's other parts write it.
    ''' </summary>
    Public Sub Ini(ByVal sVar As String, ByVal sWert As String)
        ' Deleting before inserting keeps one row for each Impex name; Sql binds sVar to @var and
        ' sWert to @wert.
        Sql(Path.Combine(Work, "hwini.mdb"), "DELETE FROM INI WHERE Grp = 'Impex' AND Var = @var; INSERT INTO INI VALUES ('Impex', @var, @wert)", sVar, sWert)
    End Sub

    Public Function Sql(ByVal sDb As String, ByVal sSql As String, ParamArray args() As Object) As List(Of Object())
        Dim rows As New List(Of Object())
        Using con As New SqliteConnection("Data Source=" & sDb & ";Version=3"), cmd As New SqliteCommand(sSql, con)
            con.Open()
            ' Only the first two arguments are bound, and only under the names @var and @wert.
            If args.Length > 0 Then cmd.Parameters.AddWithValue("@var", args(0))
            If args.Length > 1 Then cmd.Parameters.AddWithValue("@wert", args(1))
            Using r As SqliteDataReader = cmd.ExecuteReader()
                Do While r.Read()
                    ' VB array bounds are upper bounds, so FieldCount - 1 gives one slot per
                    ' column.
                    Dim row(r.FieldCount - 1) As Object
                    r.GetValues(row)
                    rows.Add(row)
                Loop
            End Using
        End Using
        Return rows
    End Function

    Public Function Status() As List(Of Object())
        ' The column order is the one that the Status_Add test compares against.
        Return Sql(Path.Combine(Root, "db", "BlgEinst.mdb"), "SELECT Tabelle, KeyID, MitArbNr, Status, Dateiname FROM Mobilstatus")
    End Function

    ''' <summary>
    ''' A zip holding one entry, as the service stores a file.
    ''' </summary>
    Public Sub ServiceFile(ByVal sFolder As String, ByVal sName As String, ByVal sText As String)
        ' sFolder is Firma or Mobil; the file stored under sName is a zip whose single entry also
        ' carries sName.
        Directory.CreateDirectory(Path.Combine(Store, sFolder))
        Using z As Compression.ZipArchive = Compression.ZipFile.Open(Path.Combine(Store, sFolder, sName), Compression.ZipArchiveMode.Create)
            Using w As New StreamWriter(z.CreateEntry(sName).Open())
                w.Write(sText)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs the action while a background thread closes every message box; gives the texts they showed.
    ''' </summary>
    Public Function MsgBoxes(ByVal action As Action) As List(Of String)
        ' Filled by the background thread and only read after Join has waited for it.
        Dim shown As New List(Of String)
        Dim done As Boolean
        Dim t As New Thread(
            Sub()
                Do Until done
                    Try
                        ' The open forms are copied into an array first so that closing them does
                        ' not change the collection being walked; an InvalidOperationException
                        ' raised while it changes is caught and the copy is tried again on the
                        ' next pass.
                        Dim forms(Application.OpenForms.Count - 1) As Form
                        CType(Application.OpenForms, ICollection).CopyTo(forms, 0)
                        For Each f As Form In forms
                            ' The text is read from a private field msgbox_text where the form has
                            ' one; any other form gives its title.
                            Dim fi As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                            shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                            f.Close()
                        Next
                    Catch ex As InvalidOperationException
                    End Try
                    ' Open forms are checked every 50 ms until done is set.
                    Thread.Sleep(50)
                Loop
            End Sub)
        t.IsBackground = True
        t.Start()
        Try
            action()
        Finally
            ' done is set in Finally, so the thread also stops when the action throws, and Join
            ' keeps any late text from being added after the list is returned.
            done = True
            t.Join()
        End Try
        Return shown
    End Function
End Module
