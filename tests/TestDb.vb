Imports GarviLin.Machine
Imports Mono.Data.Sqlite

''' <summary>
''' Each test starts on a fresh database made from src/Schema.sql and the example's data, as the host
''' hands it to the library, in a fresh current folder (where reports, prints and sheets are written).
''' </summary>
Public MustInherit Class TestDb
    Protected ReadOnly Folder As String
    Protected ReadOnly ConnString As String

    ''' <summary>
    ''' Makes the new folder current, so files written to relative paths stay inside this test, then
    ''' builds the database and hands its connection string to UDB and gsConnString.
    ''' </summary>
    Protected Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "hrUniTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Directory.SetCurrentDirectory(Folder)
        ' BinaryGUID=False makes the provider store Guid values as text.
        ConnString = "Data Source=" & Path.Combine(Folder, "test.db") & ";BinaryGUID=False"
        Using cn As New SqliteConnection(ConnString)
            cn.Open()
            ' The schema runs first, then the example data, each file sent as one command.
            For Each script As String In {"src/Schema.sql", "examples/ExampleData.sql"}
                Using cmd As New SqliteCommand(File.ReadAllText(RepoFile(script)), cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        UDB.SetConnectionString(ConnString)
        gsConnString = ConnString
    End Sub

    ''' <summary>
    ''' Walks up from the base directory until the file exists, so bin/Debug/ tries
    ''' bin/Debug/src/Schema.sql, then bin/src/Schema.sql, and so on; TrimEnd drops the trailing
    ''' separator so that GetDirectoryName goes up one level.
    ''' </summary>
    Public Shared Function RepoFile(ByVal relative As String) As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(dir, relative))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return Path.Combine(dir, relative)
    End Function

    Protected Function Query(ByVal sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New SqliteDataAdapter(sql, ConnString)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, and throws when the query returns no rows.
    ''' </summary>
    Protected Function Scalar(ByVal sql As String) As Object
        Return Query(sql).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Rows(0) throws when no row has that ID.
    ''' </summary>
    Protected Function StaffRow(ByVal ID_can_bo As Integer) As DataRow
        Return Query("SELECT * FROM v_hrHoSoChinh WHERE ID_can_bo = " & ID_can_bo).Rows(0)
    End Function
End Class
