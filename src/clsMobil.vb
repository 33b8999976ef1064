' Reads and writes the mobile-PC exchange settings kept in the INI table through cPN's GetIni and
' SetIni, and logs transfer events in the Mobilstatus table of the BlgEinst database. IsMobilPC,
' taken from the PC type setting, decides which of the two subfolders "Firma" and "Mobil" each
' side sends to and which it receives from. That choice applies both under the local data path and
' under the FTP base path. Protokoll_IsWS picks which interval setting ClientIntervall uses. Each
' getter except FTPPort reads the INI table on every call, so a value saved with SetIni shows at
' the next read, and most getters report errors through MsgErr and then return the type's default.
Option Compare Text
Imports System
Imports System.Web.Services.Protocols

Imports System.IO

Public Class clsMobil

#Region "Property's"
    '----------------------------------------------------------------------
    Public ReadOnly Property PCPath() As String
        Get
            ' Returns the local data root as configured; PCPathSend and PCPathEmpf read this same
            ' setting again and add a subfolder to it.
            Try
                PCPath = c_str(cPN.GetIni("Impex", "MobilPC_PCDatenpfad"))
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '----------------------------------------------------------------------
    Public Property eventSendenEmpfangen() As Boolean
        Get
            ' Any nonzero stored value reads as True, which matches the -1 that a True written by
            ' the setter becomes.
            Try
                eventSendenEmpfangen = c_int(cPN.GetIni("Impex", "MobilPC_eventGesendetEmpfangen")) <> 0
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
        Set(ByVal value As Boolean)
            Try
                cPN.SetIni("Impex", "MobilPC_eventGesendetEmpfangen", value)
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Set
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property ClientIntervall() As Integer
        Get
            Try
                ' The setting is in minutes and is scaled to milliseconds, so 5 gives 5 * 60000 =
                ' 300000; Protokoll_IsWS decides whether the web-service or the FTP setting is
                ' read.
                If Protokoll_IsWS Then
                    ClientIntervall = c_int(cPN.GetIni("Impex", "MobilPC_WSClientIntervall")) * 60000  ' minuten
                Else
                    ClientIntervall = c_int(cPN.GetIni("Impex", "MobilPC_FTPClientIntervall")) * 60000  ' minuten
                End If
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property PCPathSend() As String
        Get
            Try
                Dim sPath As String
                sPath = c_str(cPN.GetIni("Impex", "MobilPC_PCDatenpfad"))
                ' The mobile PC sends into "Firma" and the office PC sends into "Mobil", the
                ' mirror of PCPathEmpf, so each side's send folder is the other side's receive
                ' folder.
                If IsMobilPC Then
                    PCPathSend = str_PathAdd(sPath, "Firma")
                Else
                    PCPathSend = str_PathAdd(sPath, "Mobil")
                End If
            Catch ex As Exception
                MsgErr(ex)
            End Try

        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property PCPathEmpf() As String
        Get
            Try
                Dim sPath As String
                sPath = c_str(cPN.GetIni("Impex", "MobilPC_PCDatenpfad"))
                If IsMobilPC Then
                    PCPathEmpf = str_PathAdd(sPath, "Mobil")
                Else
                    PCPathEmpf = str_PathAdd(sPath, "Firma")
                End If
            Catch ex As Exception
                MsgErr(ex)
            End Try

        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property FTPServer() As String
        Get
            ' Unlike the other getters it has no Try block, so an exception from GetIni or c_str
            ' reaches the caller.
            FTPServer = c_str(cPN.GetIni("Impex", "MobilPC_FTPServer"))
        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property FTPUser() As String
        Get
            Try
                FTPUser = c_str(cPN.GetIni("Impex", "MobilPC_FTPBenutzer"))
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '------------------------------------------------------------------------------------------------
    Public ReadOnly Property Protokoll_IsWS() As Boolean
        Get
            ' A failed read yields False without any message, so on error the FTP interval setting
            ' is the one used.
            Try
                Protokoll_IsWS = c_bool(cPN.GetIni("Impex", "MobilPC_WSSendenEmpfangen"))
            Catch ex As Exception
                Protokoll_IsWS = False
            End Try
        End Get
    End Property
    '------------------------------------------------------------------------------------------------
    Public ReadOnly Property FTPPassword() As String
        Get
            Try
                FTPPassword = c_str(cPN.GetIni("Impex", "MobilPC_FTPPassword"))
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property FTPPort() As Integer
        Get
            Try
                ' Returns the fixed value 21 whatever the INI table holds; no setting is read.
                FTPPort = 21

            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property FTPPath() As String      '(HomePath der Firma im FTP-Server)
        Get
            Try
                FTPPath = c_str(cPN.GetIni("Impex", "MobilPC_FTPDatenpfad"))
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property FTPPathSend() As String ' zum senden im HomePath der Firma, da ansonsten genau falschrum, eben alles umgedreht              
        Get
            Try
                ' The FTP paths pass "/" as the separator to str_PathAdd, while the local paths
                ' use its two-argument form.
                If IsMobilPC Then
                    FTPPathSend = str_PathAdd(FTPPath, "Firma", "/")
                Else
                    FTPPathSend = str_PathAdd(FTPPath, "Mobil", "/")
                End If
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '----------------------------------------------------------------------
    Public ReadOnly Property FTPPathEmpf() As String
        Get
            Try
                ' Mirrors FTPPathSend: the mobile PC receives from "Mobil" and the office PC from
                ' "Firma".
                If IsMobilPC Then
                    FTPPathEmpf = str_PathAdd(FTPPath, "Mobil", "/") ' zum empfangen eigenen Directory
                Else
                    FTPPathEmpf = str_PathAdd(FTPPath, "Firma", "/")
                End If
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '------------------------------------------------------------------------------------------------
    Public ReadOnly Property IsMobilPC() As Integer
        Get
            Try
                ' The result is Integer, so True converts to -1 when the PC type is 2, while any
                ' other type or a failed read leaves 0; callers test it with If, where nonzero
                ' counts as true.
                If c_int(cPN.GetIni("Impex", "MobilPC_PCType")) = 2 Then IsMobilPC = True
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '------------------------------------------------------------------------------------------------
    Public ReadOnly Property MobilPCNr() As String
        Get
            Try
                MobilPCNr = c_str(cPN.GetIni("Impex", "MobilPC_Nr"))
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
    End Property
    '------------------------------------------------------------------------------------------------
    Public Property IsCmdSendenEmpfangen() As Boolean
        Get
            ' Uses the same nonzero test as eventSendenEmpfangen, on its own setting name.
            Try
                IsCmdSendenEmpfangen = c_int(cPN.GetIni("Impex", "MobilPC_CmdEmpfangen")) <> 0
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Get
        Set(ByVal value As Boolean)
            Try
                cPN.SetIni("Impex", "MobilPC_CmdEmpfangen", value)
            Catch ex As Exception
                MsgErr(ex)
            End Try
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Derives table, key and staff number from the file name and appends one row to Mobilstatus
    ''' with the current time and the given status; the full name passed in is stored unchanged.
    ''' </summary>
    Public Function Status_Add(ByVal sStatus As String, ByVal sFilename As String)
        Dim dbMB As dao.Recordset
        Dim iKeyID As Integer
        Dim iMitarb As Integer
        Dim sTableName As String
        Dim sDateiName As String

        Try
            sDateiName = DartSampleUtils.GetFilename(sFilename)
            ' Only names starting with "mob_" carry a staff number as their second part; other
            ' names leave iMitarb at 0. The calls rely on af_txtTrennen returning the text before
            ' the separator and removing it from sDateiName.
            If Left(sDateiName, 4) = "mob_" Then
                af_txtTrennen(sDateiName, "_") ' drops "mob"
                iMitarb = c_int(af_txtTrennen(sDateiName, "_"))
                '1146312_Prot_1.rtf'
            End If
            ' For example, "mob_7_Prot_1146312.rtf" gives staff 7, table "Prot" and KeyID 1146312,
            ' the key being the part before the dot.
            sTableName = af_txtTrennen(sDateiName, "_")
            ' Buo tables have a two-part name, so "Buo_Pos_12.rtf" becomes table "Buo_Pos" with
            ' KeyID 12; under Option Compare Text the test is case-insensitive.
            If sTableName = "Buo" Then
                sTableName = sTableName & "_" & af_txtTrennen(sDateiName, "_")
            End If
            iKeyID = c_int(af_txtTrennen(sDateiName, "."))

            ' Opens a dynaset so that AddNew is allowed; the row is written only by Update, and
            ' the recordset is closed before returning.
            dbMB = cPN.dbBlgEinst.OpenRecordset("Mobilstatus", dao.RecordsetTypeEnum.dbOpenDynaset)
            dbMB.AddNew()
            dbMB.Fields("Tabelle").Value = sTableName
            dbMB.Fields("KeyID").Value = iKeyID
            dbMB.Fields("Datum").Value = Now
            dbMB.Fields("MitArbNr").Value = iMitarb
            dbMB.Fields("Status").Value = sStatus
            dbMB.Fields("Dateiname").Value = sFilename
            dbMB.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            dbMB.Close()

        Catch ex As Exception
            MsgErr(ex)
        End Try
    End Function

End Class
