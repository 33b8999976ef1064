Module modAllg

    ''' <summary>
    ''' Progress of a transfer run as a console line; i of iMax is added only where iMax is above 0.
    ''' </summary>
    Public Sub Verlauf(ByVal sText As String, ByVal i As Integer, ByVal iMax As Integer)
        If iMax > 0 Then sText = sText & " (" & i & " / " & iMax & ")"
        Console.WriteLine(sText)
    End Sub

    Public Sub MsgErr(ByVal ex As Exception)
        MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Fehler")
    End Sub

    ''' <summary>
    ''' One transfer run: send, then receive.
    ''' </summary>
    Public Sub Main()
        Dim cWS As New clsWS
        cWS.senden()
        cWS.Empfangen()
    End Sub

End Module
