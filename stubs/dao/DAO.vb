' Stand-in for the DAO COM library (not to be had here): the members FTPClient20 calls, doing the work in
' SQLite through Mono.Data.Sqlite. A database path names an SQLite file; "\" in it is read as "/".
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace dao

    Public Enum RecordsetTypeEnum
        dbOpenDynaset = 2
    End Enum

    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
    End Enum

    Public Class DBEngine
        Public ReadOnly Property Workspaces As New Workspaces
    End Class

    Public Class Workspaces
        Default Public ReadOnly Property Item(ByVal index As Integer) As Workspace
            Get
                Return New Workspace
            End Get
        End Property
    End Class

    Public Class Workspace
        Public Function OpenDatabase(ByVal Name As String) As Database
            Dim sFile As String = Name.Replace("\", "/")
            If Not IO.File.Exists(sFile) Then Throw New IO.FileNotFoundException("Could not find file '" & Name & "'.", Name)
            Return New Database(sFile)
        End Function
    End Class

    Public Class Database
        Friend ReadOnly Connection As SqliteConnection

        Friend Sub New(ByVal sFile As String)
            Connection = New SqliteConnection("Data Source=" & sFile & ";Version=3")
            Connection.Open()
        End Sub

        ''' <summary>
        ''' A table name opens all its rows; anything else is taken as SQL.
        ''' </summary>
        Public Function OpenRecordset(ByVal Name As String, Optional ByVal Type As Object = Nothing) As Recordset
            ' Type is ignored, so each recordset here holds the rows read when it was opened,
            ' whereas DAO opens a table, dynaset or snapshot as the argument asks.
            Return CreateQueryDef("", If(Regex.IsMatch(Name, "^\s*\w+\s*$"), "SELECT * FROM [" & Name.Trim() & "]", Name)).OpenRecordset(Type)
        End Function

        Public Function CreateQueryDef(ByVal Name As String, ByVal SQLText As String) As QueryDef
            Return New QueryDef(Me, SQLText)
        End Function
    End Class

    ''' <summary>
    ''' Access SQL with an optional PARAMETERS clause: the names it declares are bound as SQLite parameters.
    ''' </summary>
    Public Class QueryDef
        Private ReadOnly db As Database
        Private ReadOnly sql As String
        Public ReadOnly Property Parameters As New Parameters

        Friend Sub New(ByVal db As Database, ByVal SQLText As String)
            Me.db = db
            Dim m As Match = Regex.Match(SQLText, "^\s*PARAMETERS\s+([^;]*);", RegexOptions.IgnoreCase)
            sql = SQLText.Substring(m.Length).Trim().TrimEnd(";"c)
            If m.Success Then
                For Each sDecl As String In m.Groups(1).Value.Split(","c)
                    Dim sName As String = sDecl.Trim().Split(" "c)(0)
                    Parameters.Add(sName)
                    sql = Regex.Replace(sql, "(?<![\w@])" & Regex.Escape(sName) & "\b", "@" & sName)
                Next
            End If
        End Sub

        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing) As Recordset
            Dim m As Match = Regex.Match(sql, "^\s*SELECT\s.*?\bFROM\s+\[?(\w+)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw New ArgumentException("Not a SELECT: " & sql)
            Using cmd As New SqliteCommand(Regex.Replace(sql, "^SELECT\s", "SELECT rowid AS [__rowid], ", RegexOptions.IgnoreCase), db.Connection)
                For Each p As KeyValuePair(Of String, Parameter) In Parameters.Items
                    cmd.Parameters.AddWithValue("@" & p.Key, p.Value.Value)
                Next
                Return New Recordset(db, m.Groups(1).Value, cmd)
            End Using
        End Function

        ''' <summary>
        ''' Does nothing here; in DAO, Close closes the QueryDef.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Parameters
        Friend ReadOnly Items As New Dictionary(Of String, Parameter)(StringComparer.OrdinalIgnoreCase)

        Friend Sub Add(ByVal sName As String)
            Items(sName) = New Parameter
        End Sub

        Default Public ReadOnly Property Item(ByVal Name As String) As Parameter
            Get
                Return Items(Name)
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' The rows read when it was opened; AddNew and Edit are written back by Update.
    ''' </summary>
    Public Class Recordset
        Private ReadOnly db As Database
        Private ReadOnly table As String
        Private ReadOnly rows As New List(Of Fields)
        Private ReadOnly names As New List(Of String)
        Private pos As Integer
        Private editing As Fields
        Private editRowid As Object

        Friend Sub New(ByVal db As Database, ByVal table As String, ByVal cmd As SqliteCommand)
            Me.db = db
            Me.table = table
            Using r As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 1 To r.FieldCount - 1
                    names.Add(r.GetName(i))
                Next
                Do While r.Read()
                    Dim f As New Fields
                    For i As Integer = 0 To r.FieldCount - 1
                        f.Add(r.GetName(i), If(r.IsDBNull(i), Nothing, r.GetValue(i)))
                    Next
                    rows.Add(f)
                Loop
            End Using
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                If editing IsNot Nothing Then Return editing
                If EOF Then Throw New InvalidOperationException("No current record.")
                Return rows(pos)
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("No current record.")
            pos += 1
        End Sub

        Public Sub AddNew()
            editing = New Fields
            editRowid = Nothing
            ' New fields start as Nothing, and Update writes them as NULL, so column defaults are
            ' not used, unlike DAO, which fills a new record with each field's DefaultValue.
            For Each sName As String In names
                editing.Add(sName, Nothing)
            Next
        End Sub

        Public Sub Edit()
            editRowid = Fields.Item("__rowid").Value
            editing = New Fields
            For Each sName As String In names
                editing.Add(sName, rows(pos).Item(sName).Value)
            Next
        End Sub

        Public Sub Update(Optional ByVal UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular, Optional ByVal Force As Boolean = False)
            If editing Is Nothing Then Throw New InvalidOperationException("Update without AddNew or Edit.")
            Dim cols As New List(Of String)
            Dim sets As New List(Of String)
            Dim vals As New List(Of String)
            Using cmd As New SqliteCommand("", db.Connection)
                For i As Integer = 0 To editing.List.Count - 1
                    cols.Add("[" & editing.List(i).Name & "]")
                    vals.Add("@p" & i)
                    sets.Add(cols(i) & " = " & vals(i))
                    cmd.Parameters.AddWithValue(vals(i), editing.List(i).Value)
                Next
                If editRowid Is Nothing Then
                    cmd.CommandText = "INSERT INTO [" & table & "] (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & ")"
                Else
                    cmd.CommandText = "UPDATE [" & table & "] SET " & String.Join(", ", sets) & " WHERE rowid = @rowid"
                    cmd.Parameters.AddWithValue("@rowid", editRowid)
                End If
                cmd.ExecuteNonQuery()
            End Using
            ' The row in rows keeps its old values after an Edit is written, unlike a DAO dynaset,
            ' whose current record shows the change.
            editing = Nothing
        End Sub

        ''' <summary>
        ''' Does nothing here, so the rows can still be read afterwards, unlike DAO, where Close
        ''' closes the recordset.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Fields
        Friend ReadOnly List As New List(Of Field)

        Friend Sub Add(ByVal sName As String, ByVal value As Object)
            List.Add(New Field With {.Name = sName, .Value = value})
        End Sub

        Default Public ReadOnly Property Item(ByVal Name As String) As Field
            Get
                Dim f As Field = List.Find(Function(x) String.Equals(x.Name, Name, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then Throw New IndexOutOfRangeException("Item not found in this collection: " & Name)
                Return f
            End Get
        End Property
    End Class

    Public Class Field
        Public Property Name As String
        Public Property Value As Object
    End Class

End Namespace
