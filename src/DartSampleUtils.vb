' Helpers for sample applications that append direction-marked entries to a debug log file, split
' file paths, and store and read per-application settings as values under a subkey of the current
' user's registry hive. They also turn a start time in ticks plus byte counts into progress text
' (percentage, remaining time, transfer rate) and turn colors into strings for storage. The
' methods share no state, and the callers' start time must come from Now.Ticks so that elapsed
' time works out.
Option Compare Text
Option Explicit On
Option Strict On
Imports Microsoft.Win32

Friend Module DartSampleUtils

    ''' <summary>
    ''' Each entry is prefixed by a line break and an arrow ("---&gt;" when Sent, "&lt;---"
    ''' otherwise), then appended at the end of the file, which is created if missing.
    ''' </summary>
    Public Sub AddToDebugLog(ByVal Filename As String, ByVal Entry As String, ByVal Sent As Boolean)
        Try
            Dim tries As Long
            Dim stream As System.IO.FileStream
            Dim Item As String

            Item = ""
            If Sent Then
                Item = Item & vbCrLf & "---> "
            Else
                Item = Item & vbCrLf & "<--- "
            End If
            Item = Item + Entry

            ' Up to 10 attempts to open the file, since it may be locked elsewhere; only the tenth
            ' failure shows a message box, and a successful write sets tries to 0 to leave the
            ' loop.
            tries = 10
            Do While tries > 0
                Try
                    stream = New System.IO.FileStream(Filename, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.ReadWrite)
                    Using stream
                        stream.Seek(0, System.IO.SeekOrigin.End)
                        stream.Write(System.Text.Encoding.Default.GetBytes(Item), 0, System.Text.Encoding.Default.GetByteCount(Item))
                    End Using

                    tries = 0
                Catch ex As Exception
                    tries = tries - 1
                    If tries = 0 Then
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Logfile Error")
                    End If
                End Try
            Loop
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Sub

    Public Function GetFilename(ByVal Path As String) As String
        Try
            Dim i As Integer
            Dim j As Integer

            ' Takes whichever of backslash or forward slash comes last; with neither, i is -1 and
            ' the whole string is returned, while "C:\a\b.txt" gives index 4 and "b.txt".
            i = Path.LastIndexOf("\")
            j = Path.LastIndexOf("/")
            If j > i Then
                i = j
            End If
            GetFilename = Path.Substring(i + 1)
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Function GetPath(ByVal Path As String) As String
        Try
            Dim i As Long
            Dim j As Long

            ' InStrRev is 1-based, so its position equals the length up to and including the
            ' separator: "C:\a\b.txt" gives 5 and "C:\a\", and with no separator the result is an
            ' empty string.
            i = InStrRev(Path, "\")
            j = InStrRev(Path, "/")
            If j > i Then
                i = j
            End If
            GetPath = Path.Substring(0, CType(i, Integer))
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Sub SaveDartSampleSetting(ByVal ApplicationName As String, ByVal Keyname As String, ByVal Value As String)
        Try
            Dim regkey As RegistryKey

            ' CreateSubKey opens the key or creates it, so the first save for an application needs
            ' no setup.
            regkey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Dart\Sample Applications\" & ApplicationName)

            regkey.SetValue(Keyname, Value)
            regkey.Close()

        Catch
            'Don't raise error in case of problems with registry
        End Try
    End Sub

    Public Sub SaveDartSampleSettingAsObject(ByVal ApplicationName As String, ByVal Keyname As String, ByVal Value As Object)
        Try
            Dim regkey As RegistryKey

            regkey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Dart\Sample Applications\" & ApplicationName)

            regkey.SetValue(Keyname, Value)
            regkey.Close()

        Catch
            'Don't raise error in case of problems with registry
        End Try
    End Sub

    Public Function GetDartSampleSettingAsObject(ByVal ApplicationName As String, ByVal Keyname As String, Optional ByVal DefVal As Object = 1) As Object
        Try
            Dim regkey As RegistryKey

            ' Opening with CreateSubKey means even a read creates the application's key; a missing
            ' value or any registry failure yields DefVal.
            regkey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Dart\Sample Applications\" & ApplicationName)

            GetDartSampleSettingAsObject = regkey.GetValue(Keyname, DefVal)
            regkey.Close()

        Catch
            GetDartSampleSettingAsObject = DefVal
        End Try
    End Function

    Public Function GetDartSampleSetting(ByVal ApplicationName As String, ByVal Keyname As String, Optional ByVal DefVal As String = "") As String
        Try
            Dim regkey As RegistryKey

            regkey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Dart\Sample Applications\" & ApplicationName)

            GetDartSampleSetting = CType(regkey.GetValue(Keyname, DefVal), String)
            regkey.Close()

        Catch
            GetDartSampleSetting = DefVal
        End Try
    End Function

    Public Function GetTimeRemaining(ByVal StartTime As Long, ByVal Count As Long, ByVal Size As Long) As String
        Try
            Dim ElapsedTime As Long
            Dim Rate As Long
            Dim RemainingCount As Long
            Dim TimeLeft As Long

            If Size < 1 Then
                GetTimeRemaining = ""
                Exit Function
            End If

            ' StartTime must be a tick count taken from Now.Ticks; no elapsed time, zero size or a
            ' rate below 1 per second all give an empty string.
            ElapsedTime = Now.Ticks - StartTime
            If ElapsedTime < 1 Then
                GetTimeRemaining = ""
                Exit Function
            End If

            ' Ticks are 100 ns units. For example, 5,000,000 bytes over 50,000,000 ticks (5 s) gives
            ' a Rate of 1,000,000 per second.
            Rate = CType(Count * TimeSpan.TicksPerSecond / ElapsedTime, Long)
            If Rate < 1 Then
                GetTimeRemaining = ""
                Exit Function
            End If

            RemainingCount = Size - Count

            ' Remaining seconds: 5,000,000 left at 1,000,000 per second gives 5 "Seconds"; 120
            ' gives "2 Minutes", 7200 "2 Hours", and exactly 60 stays "60 Seconds" because the
            ' tests are strictly greater.
            TimeLeft = CType(RemainingCount / Rate, Long)
            If TimeLeft < 0 Then
                TimeLeft = 0
            End If
            If TimeLeft > 60 * 60 Then
                GetTimeRemaining = Format(TimeLeft / (60 * 60), "0") & " Hours"
            Else
                If TimeLeft > 60 Then
                    GetTimeRemaining = Format(TimeLeft / 60, "0") & " Minutes"
                Else
                    GetTimeRemaining = Format(TimeLeft, "0") & " Seconds"
                End If
            End If
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Function GetPercentage(ByVal Count As Long, ByVal Size As Long) As Long
        Try
            If Size > 0 Then
                ' With Option Strict, "/" yields a Double that must be converted back; Count 50 of
                ' Size 200 gives 25, and a non-positive Size gives 0.
                GetPercentage = CType(Count * 100 / Size, Long)
            Else
                GetPercentage = 0
            End If
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Function GetTransferRate(ByVal StartTime As Long, ByVal Count As Long) As String
        Try
            Dim ElapsedTime As Long
            Dim Rate As Long

            ' A negative StartTime means no transfer is timed, so nothing is shown.
            If StartTime < 0 Then
                GetTransferRate = ""
                Exit Function
            End If
            ElapsedTime = Now.Ticks - StartTime
            Rate = 0
            If ElapsedTime > 0 Then
                Rate = CType(Count * TimeSpan.TicksPerSecond / ElapsedTime, Long)
            End If
            If Rate > 0 Then
                ' Above 2^20 (1,048,576) per second the rate is shown in MBps, so 2,097,152 gives
                ' "2.0 MBps"; above 1000 it is divided by 1024, so 1010 gives "1.0 KBps".
                If Rate > (2 ^ 20) Then
                    GetTransferRate = Format(Rate / (2 ^ 20), "0.0") & " MBps"
                Else
                    If Rate > 1000 Then
                        GetTransferRate = Format(Rate / (2 ^ 10), "0.0") & " KBps"
                    Else
                        GetTransferRate = CType(Rate, String) & " Bps"
                    End If
                End If
            Else
                GetTransferRate = ""
            End If
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

    Public Function GetColorString(ByVal c As System.Drawing.Color) As String
        'Converts a System.Drawing.Color type to string
        'for saving to e.g. the Registry
        Try
            Dim s As String
            Dim r As String
            Dim g As String
            Dim b As String

            If c.IsEmpty Then
                GetColorString = "Empty"
                Exit Function
            End If

            s = ""
            If c.IsNamedColor Then
                s = c.Name
            Else
                ' Unnamed colors become "#RRGGBB" with each channel padded to two hex digits, so R
                ' 10, G 255, B 0 gives "#0AFF00"; the alpha channel is not stored.
                r = c.R.ToString("X")
                If r.Length = 1 Then
                    r = "0" & r
                End If
                g = c.G.ToString("X")
                If g.Length = 1 Then
                    g = "0" & g
                End If
                b = c.B.ToString("X")
                If b.Length = 1 Then
                    b = "0" & b
                End If
                s = "#" & r & g & b
            End If

            GetColorString = s
        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

End Module
