Imports Microsoft.Data.Sqlite

Namespace Processors

    Public Class WorkflowProcessor

        ''' <summary>
        ''' Read once in the constructor and reused to open a new connection on every query.
        ''' </summary>
        Private ReadOnly _connectionString As String

        ''' <summary>
        ''' The default file name is relative, so it resolves against the process's working
        ''' directory.
        ''' </summary>
        Public Sub New(Optional connectionString As String = "Data Source=Workflow.db")
            _connectionString = connectionString
        End Sub

        Public Function GetDocumentCurrentState(documentId As Integer) As DocuProCommon.POCO.DocumentWorkflowState
            ' The connection is disposed when Using exits, including through the Return below.
            Using connection As New SqliteConnection(_connectionString)
                connection.Open()
                Dim command As New SqliteCommand("SELECT State FROM DocumentWorkflowState WHERE DocumentId = @documentId", connection)
                command.Parameters.AddWithValue("@documentId", documentId)
                ' ExecuteScalar gives Nothing when no row matches, so an unknown id yields Nothing
                ' for State rather than an exception.
                Return New DocuProCommon.POCO.DocumentWorkflowState With {.State = command.ExecuteScalar()}
            End Using
        End Function

    End Class

End Namespace
