' Stand-in for System.Data.OleDb and the Jet (Access) engine, which Mono does not implement: the
' members the program calls, handing the work to SQLite through Mono.Data.Sqlite. The connection's
' Data Source names an SQLite file made from src/schema.sql; the Jet SQL it is given is turned
' into SQLite's before it runs.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal ConnectionString As String)
            Sqlite = New SqliteConnection(Regex.Replace(ConnectionString, "Provider=[^;]*;?", "", RegexOptions.IgnoreCase))
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Sqlite As SqliteCommand

        Public Sub New(ByVal Sql As String, ByVal Connection As OleDbConnection)
            Sqlite = New SqliteCommand(ToSqlite(Sql), Connection.Sqlite)
        End Sub

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return Sqlite.Parameters
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Sqlite.ExecuteReader())
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite's: "+" beside a string literal joins text (||); a date literal #…#,
        ''' written in the current culture, becomes the text 'yyyy-MM-dd' in which dates are stored;
        ''' an alias that a later item of the select list uses is replaced there by its expression.
        ''' </summary>
        Friend Shared Function ToSqlite(ByVal Jet As String) As String
            Dim Sql As String = Regex.Replace(Jet, "(?<='\s*)\+|\+(?=\s*')", "||")
            Sql = Regex.Replace(Sql, "#([^#]+)#", Function(M) "'" & Date.Parse(M.Groups(1).Value).ToString("yyyy-MM-dd") & "'")
            ' Split the outer select list at its commas, up to its FROM.
            Dim Items As New List(Of String), Depth As Integer, Start As Integer = 6, Rest As String = ""
            For I As Integer = Start To Sql.Length
                If I = Sql.Length OrElse Depth = 0 AndAlso String.Compare(Sql, I, " FROM ", 0, 6, True) = 0 Then
                    Items.Add(Sql.Substring(Start, I - Start))
                    Rest = Sql.Substring(I)
                    Exit For
                End If
                Select Case Sql(I)
                    Case "("c : Depth += 1
                    Case ")"c : Depth -= 1
                    Case ","c
                        If Depth = 0 Then Items.Add(Sql.Substring(Start, I - Start)) : Start = I + 1
                End Select
            Next
            For I As Integer = 0 To Items.Count - 1
                Dim Aliased As Match = Regex.Match(Items(I), "^(.*)\s+AS\s+(\w+)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If Not Aliased.Success Then Continue For
                For J As Integer = I + 1 To Items.Count - 1
                    Items(J) = Regex.Replace(Items(J), "(?<![\w.])" & Aliased.Groups(2).Value & "(?!\w)", "(" & Aliased.Groups(1).Value & ")", RegexOptions.IgnoreCase)
                Next
            Next
            Return Sql.Substring(0, 6) & String.Join(",", Items) & Rest
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Sqlite As SqliteDataReader

        Friend Sub New(ByVal Sqlite As SqliteDataReader)
            Me.Sqlite = Sqlite
        End Sub

        Public Function Read() As Boolean
            Return Sqlite.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Sqlite(Name)
            End Get
        End Property

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal Table As DataTable) As Integer
            Return New SqliteDataAdapter(SelectCommand.Sqlite).Fill(Table)
        End Function
    End Class
End Namespace
