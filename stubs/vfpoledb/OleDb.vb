' Stand-in for the Visual FoxPro OLE DB provider (VFPOLEDB), compiled into the program on non-Windows
' builds only: the members the program calls, over a SQLite file (Mono.Data.Sqlite), with the
' program's VFP SQL rewritten into SQLite's.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        DBDate = 133
    End Enum

    Public Class OleDbConnection
        Friend Db As SqliteConnection
        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, Db.State)
            End Get
        End Property

        Public Sub Open()
            ' Only Data Source is read, and it must name an existing SQLite file. The real
            ' OleDbConnection loads the provider named by Provider, and a bad path there raises an
            ' OleDbException rather than a plain Exception.
            Dim path As String = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim.Replace("\", "/")
            If Not IO.File.Exists(path) Then Throw New Exception("Invalid path or file name.") With {.Source = "Microsoft OLE DB Provider for Visual FoxPro"}
            Db = New SqliteConnection("Data Source=" & path)
            Db.Open()
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = value}
            Add(p)
            Return p
        End Function

        Public Overloads Function Add(name As String, type As OleDbType) As OleDbParameter
            Return AddWithValue(name, Nothing)
        End Function
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using c = ToSqlite()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        ' VFP -> SQLite outside string literals: ALLTRIM, DTOS, {^date}, .T./.F., + joins strings, ? -> @pN.
        Friend Function ToSqlite() As SqliteCommand
            Dim parts() As String = Regex.Split(CommandText, "('(?:[^']|'')*')")
            Dim n As Integer = 0
            For i As Integer = 0 To parts.Length - 1 Step 2
                Dim s As String = Regex.Replace(parts(i), "\bALLTRIM\(", "TRIM(", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bDTOS\(([^()]*)\)", "strftime('%Y%m%d', $1)", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\{\^\s*(\d+)\s*-\s*(\d+)\s*-\s*(\d+)\s*\}", "'$1-$2-$3'")
                s = Regex.Replace(s, "\.T\.", "1", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\.F\.", "0", RegexOptions.IgnoreCase)
                s = s.Replace("+", "||")
                parts(i) = Regex.Replace(s, "\?", Function(m)
                                                       n += 1
                                                       Return "@p" & n
                                                   End Function)
            Next
            Dim c As New SqliteCommand(String.Concat(parts), Connection.Db)
            For i As Integer = 0 To Parameters.Count - 1
                Dim v As Object = Parameters(i).Value
                c.Parameters.AddWithValue("@p" & (i + 1), If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), v))
            Next
            Return c
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Using c = SelectCommand.ToSqlite(), a As New SqliteDataAdapter(c)
                Return a.Fill(dataSet, srcTable)
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Empty, unlike the real OleDbCommandBuilder, which derives insert, update and delete commands
    ''' for a data adapter.
    ''' </summary>
    Public Class OleDbCommandBuilder
    End Class

End Namespace
