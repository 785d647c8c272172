Imports Xunit

Public Class WorkflowServiceTests

    <Fact>
    Public Sub GetDocumentCurrentStateReadsTheDocumentsState()
        ' GetTempFileName creates an empty file, which SQLite opens as a new database.
        Dim connectionString = "Data Source=" & IO.Path.GetTempFileName()
        Using connection As New Microsoft.Data.Sqlite.SqliteConnection(connectionString)
            connection.Open()
            Dim command = connection.CreateCommand()
            ' The schema script and the inserts run as one multi-statement command, and the path
            ' climbs four folders up from the test's working directory.
            command.CommandText = IO.File.ReadAllText("../../../../src/Schema.sql") &
                "INSERT INTO DocumentWorkflowState VALUES (1, 'Draft'), (2, 'Approved');"
            command.ExecuteNonQuery()
        End Using
        ' The seeding connection is already disposed here, so the service opens its own connection
        ' to the same file.
        Dim service As New Services.WorkflowService(connectionString)
        Assert.Equal("Approved", service.GetDocumentCurrentState(2).State)
        ' Id 0 is expected to throw before any state is returned.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() service.GetDocumentCurrentState(0))
    End Sub

End Class
