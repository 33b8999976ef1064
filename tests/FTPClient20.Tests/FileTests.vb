Imports System.IO.Compression

Public Class FileTests
    Private ReadOnly cFile As clsfile
    ''' <summary>
    ''' Reset creates Data\Firma before the constructor writes this file, so each test starts with
    ''' the same one source file.
    ''' </summary>
    Private ReadOnly sSource As String = Path.Combine(Data, "Firma", "a.xml")

    Public Sub New()
        Reset()
        cFile = New clsfile
        File.WriteAllText(sSource, "<a>1</a>")
    End Sub

    <Fact>
    Public Sub GetZip_PacksTheFileUnderItsNameAndLeavesNoTempZip()
        ' GetZip gives the zip as bytes, which are read back here from memory; the single entry
        ' carries the bare file name, not the folder.
        Using z As New ZipArchive(New MemoryStream(cFile.GetZip(sSource)))
            Assert.Equal("a.xml", z.Entries(0).FullName)
            Assert.Equal("<a>1</a>", New StreamReader(z.Entries(0).Open()).ReadToEnd())
        End Using
        ' Reset left Root\Temp empty, so any temporary zip that GetZip built there must be gone
        ' again.
        Assert.Empty(Directory.GetFiles(Path.Combine(Root, "Temp")))
    End Sub

    <Fact>
    Public Sub file_writeFromBase64Zip_UnpacksNextToTheNamedFile()
        ' The target is built with \ as the program's own paths are; the entry a.xml is unpacked
        ' into the target's folder, Data\Mobil.
        Dim sTarget As String = Data & "\Mobil\a.xml"
        Assert.Empty(MsgBoxes(Sub() Assert.True(cFile.file_writeFromBase64Zip(sTarget, Convert.ToBase64String(cFile.GetZip(sSource))))))
        Assert.Equal("<a>1</a>", File.ReadAllText(sTarget))
    End Sub

    <Fact>
    Public Sub file_writeFromBase64Zip_GivesFalseForTextThatIsNotBase64()
        Dim bOk As Boolean = True
        ' Text that is not Base64 gives False and shows exactly one message box.
        Dim shown As List(Of String) = MsgBoxes(Sub() bOk = cFile.file_writeFromBase64Zip(Path.Combine(Data, "x.xml"), "kein base64!"))
        Assert.False(bOk)
        Assert.Single(shown)
    End Sub

    <Fact>
    Public Sub Rename_ReplacesAnExistingTarget_DeleteRemovesTheFile()
        Dim sTarget As String = Path.Combine(Data, "b.xml")
        File.WriteAllText(sTarget, "alt")
        ' -1 means the file was moved and replaced the existing b.xml; once the source is gone a
        ' second rename gives 0, and renaming a file onto itself gives -1 with no message and
        ' leaves its content unchanged.
        Assert.Equal(-1, cFile.Rename(sSource, sTarget))
        Assert.Equal("<a>1</a>", File.ReadAllText(sTarget))
        Assert.Equal(0, cFile.Rename(sSource, sTarget))
        Assert.Empty(MsgBoxes(Sub() Assert.Equal(-1, cFile.Rename(sTarget, sTarget))))
        Assert.Equal("<a>1</a>", File.ReadAllText(sTarget))
        ' Delete gives -1 where it removed the file and 0 where the file is already gone.
        Assert.Equal(-1, cFile.Delete(sTarget))
        Assert.False(File.Exists(sTarget))
        Assert.Equal(0, cFile.Delete(sTarget))
    End Sub

    <Fact>
    Public Sub PathNameAndExtension_OnTheirDocumentedCases()
        ' GetPath needs more than a leading backslash before the name: "\b.txt" gives Nothing,
        ' just as a bare name does.
        Assert.Equal("C:\a\", cFile.GetPath("C:\a\b.txt"))
        Assert.Null(cFile.GetPath("\b.txt"))
        Assert.Null(cFile.GetPath("b.txt"))
        ' GetName drops only the last extension, and GetExt takes only the text after the last
        ' dot; a name that begins with its only dot, as ".cfg", has no extension.
        Assert.Equal("report.v2", cFile.GetName("C:\d\report.v2.txt"))
        Assert.Equal("readme", cFile.GetName("C:\d\readme"))
        Assert.Equal("gz", cFile.GetExt("a.tar.gz"))
        Assert.Equal("", cFile.GetExt(".cfg"))
        Assert.Equal("", cFile.GetExt("readme"))
    End Sub

    <Fact>
    Public Sub file_write_OverwritesAndfile_Read2StrReadsItBack()
        Dim sFile As String = Path.Combine(Data, "t.txt")
        cFile.file_write(sFile, "erster Text")
        ' The second write replaces the first text instead of adding to it.
        cFile.file_write(sFile, "zweiter")
        Assert.Equal("zweiter", cFile.file_Read2Str(sFile))
    End Sub

    <Fact>
    Public Sub file_writeAndfile_Read2Str_ShowTheErrorWhereThePathIsMissing()
        ' The folder "fehlt" is never created, so the write and the read each show one message
        ' box, and the read gives Nothing.
        Dim sFile As String = Path.Combine(Data, "fehlt", "t.txt")
        Assert.Single(MsgBoxes(Sub() cFile.file_write(sFile, "Text")))
        Assert.Single(MsgBoxes(Sub() Assert.Null(cFile.file_Read2Str(sFile))))
    End Sub
End Class
