Imports System.IO
Imports Xunit
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Makes a fresh copy of a sample database from stubs/db and opens the program's connections on it.
Public Module SampleDb
    ''' <summary>
    ''' Runs db/&lt;name&gt;.sql from the test output into a new SQLite file named
    ''' &lt;name&gt;.accdb in its own temp directory. It returns an ACE OLEDB connection string that
    ''' names that file.
    ''' </summary>
    Public Function Make(ByVal name As String) As String
        Dim dir = Path.Combine(Path.GetTempPath(), "pmsie-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file = Path.Combine(dir, name & ".accdb")
        Using c As New SqliteConnection("Data Source=" & file)
            c.Open()
            Using cmd = c.CreateCommand()
                ' The whole script goes in one CommandText, and one ExecuteNonQuery runs all of
                ' its statements.
                cmd.CommandText = System.IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db", name & ".sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & file & ";Persist Security Info=False"
    End Function

    ''' <summary>
    ''' Every test calls this first, so each one works on fresh copies of the three databases.
    ''' </summary>
    Public Function OpenMain() As String
        Dim cs = Make("PMS1")
        ' The open connection is closed before its string is changed, then reopened on the new
        ' copy.
        common.con.Close()
        common.con.ConnectionString = cs
        common.con.Open()
        ' The ADODB connection and ADOStrcnn point at the same main copy, while UR and WT each get
        ' their own new copy.
        common.G_Con = New ADODB.Connection
        common.G_Con.Open(cs)
        common.ADOStrcnn = cs
        common.ConStrUR = Make("PMSUR1")
        common.ConStrWt = Make("PMSWT1")
        Return cs
    End Function
End Module
