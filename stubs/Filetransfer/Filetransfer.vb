' Stand-in for the file-exchange web service (SOAP 1.1, document/literal, namespace http://www.pn-software.org/),
' which can't be had here. It serves the operations FTPClient20 calls on real files, over HTTP on this machine:
'   mono Filetransfer.exe <port> <storage folder> <password>
' Each Ordner is a folder under the storage folder, with Firma (files for the office) and Mobil (for the mobile PCs).
Imports System.Net
Imports System.Xml

Public Module Filetransfer
    Private Const Ns As String = "http://www.pn-software.org/"
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Public Sub Main(ByVal args() As String)
        Start(CInt(args(0)), args(1), args(2))
        Console.WriteLine("Filetransfer stand-in on http://localhost:" & args(0) & "/, storage " & args(1))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Listens on 127.0.0.1 (also named localhost) until the listener that it returns is stopped.
    ''' </summary>
    Public Function Start(ByVal iPort As Integer, ByVal sStorage As String, ByVal sPasswort As String) As HttpListener
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
        listener.Prefixes.Add("http://localhost:" & iPort & "/")
        listener.Start()
        Dim t As New Threading.Thread(
            Sub()
                Do While listener.IsListening
                    Dim ctx As HttpListenerContext
                    Try
                        ctx = listener.GetContext()
                    Catch ex As Exception
                        Exit Do
                    End Try
                    Answer(ctx, sStorage, sPasswort)
                Loop
            End Sub)
        t.IsBackground = True
        t.Start()
        Return listener
    End Function

    Private Sub Answer(ByVal ctx As HttpListenerContext, ByVal sStorage As String, ByVal sPasswort As String)
        Dim sOp As String = ""
        Dim sXml As String
        Try
            Dim doc As New XmlDocument
            doc.Load(ctx.Request.InputStream)
            Dim req As XmlElement = CType(doc.GetElementsByTagName("Body", SoapNs)(0).SelectSingleNode("*"), XmlElement)
            sOp = req.LocalName
            Dim arg = Function(sName As String) As String
                          Dim e As XmlNode = req.Item(sName, Ns)
                          Return If(e Is Nothing, "", e.InnerText)
                      End Function
            sXml = Operation(sOp, arg, sStorage, sPasswort)
            ctx.Response.StatusCode = 200
        Catch ex As Exception
            sXml = "<soap:Fault><faultcode>soap:" & If(TypeOf ex Is NotSupportedException, "Client", "Server") &
                "</faultcode><faultstring>" & SecurityElement.Escape(ex.Message) & "</faultstring><detail /></soap:Fault>"
            ctx.Response.StatusCode = 500
        End Try
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" &
            SoapNs & """><soap:Body>" & sXml & "</soap:Body></soap:Envelope>")
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>
    ''' Carries out one operation and gives its Response element.
    ''' </summary>
    Private Function Operation(ByVal sOp As String, ByVal arg As Func(Of String, String), ByVal sStorage As String, ByVal sPasswort As String) As String
        Dim sOrdner As String = Path.Combine(sStorage, arg("Ordner"))
        Dim sFirma As String = Path.Combine(sOrdner, "Firma")
        Dim sMobil As String = Path.Combine(sOrdner, "Mobil")
        Dim iErr As Integer
        Dim sErr As String = Nothing
        Dim sMore As String = ""

        Select Case sOp
            Case "PutMobilFileCompr", "GetFirmaFileList", "GetMobilFileList", "GetFirmaFileCompr", "GetMobilFileCompr", "GetFirmaFileOK", "GetMobilFileOK"
            Case Else
                Throw New NotSupportedException("Operation " & sOp & " is not served by this stand-in.")
        End Select

        If arg("Passwort") <> sPasswort Then
            iErr = 1 : sErr = "Passwort falsch"
        Else
            Directory.CreateDirectory(sFirma)
            Directory.CreateDirectory(sMobil)
            Dim sFile As String = Path.Combine(If(sOp.StartsWith("GetFirma"), sFirma, sMobil), arg("DateiName"))
            Select Case sOp
                Case "PutMobilFileCompr"
                    File.WriteAllBytes(Path.Combine(If(CBool(arg("IsFirmenPC")), sMobil, sFirma), arg("DateiName")), Convert.FromBase64String(arg("DateiZipBase64")))
                Case "GetFirmaFileList", "GetMobilFileList"
                    Dim sPattern As String = If(sOp = "GetMobilFileList", "mob_" & arg("MitarbeiterNr") & "_*", If(arg("Filter") = "", "*", arg("Filter")))
                    Dim asNames As New Collections.Generic.List(Of String)
                    For Each s As String In Directory.GetFiles(If(sOp = "GetMobilFileList", sMobil, sFirma), sPattern)
                        asNames.Add(Path.GetFileName(s))
                    Next
                    asNames.Sort(StringComparer.Ordinal)
                    sMore = "<Filelist>" & SecurityElement.Escape(String.Join(";", asNames)) & "</Filelist>"
                Case Else
                    If Not File.Exists(sFile) Then
                        iErr = 2 : sErr = "Datei " & arg("DateiName") & " nicht vorhanden"
                    ElseIf sOp.EndsWith("Compr") Then
                        sMore = "<DateiDaten>" & Convert.ToBase64String(File.ReadAllBytes(sFile)) & "</DateiDaten>"
                    Else
                        File.Delete(sFile)
                    End If
            End Select
        End If

        Return "<" & sOp & "Response xmlns=""" & Ns & """><" & sOp & "Result><ErrNr>" & iErr & "</ErrNr>" &
            If(sErr Is Nothing, "", "<ErrText>" & SecurityElement.Escape(sErr) & "</ErrText>") & sMore &
            "</" & sOp & "Result></" & sOp & "Response>"
    End Function

End Module
