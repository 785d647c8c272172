''' <summary>
''' Returns a document's current workflow state by delegating to a processor built lazily on first
''' request. The connection string fixed at construction selects which processor constructor runs.
''' </summary>
Public Class WorkflowService

#Region "Fields"

    ''' <summary>
    ''' Value runs _LoadWorkflowProcessor once and then reuses the same processor.
    ''' </summary>
    Private _workflowProcessor As Lazy(Of Processors.WorkflowProcessor)

    Private ReadOnly _connectionString As String = String.Empty

#End Region 'Fields

#Region "Constructors"

    Public Sub New()
        _InitializeProcessors()
    End Sub

    Public Sub New(connectionString As String)
        _connectionString = connectionString
        _InitializeProcessors()
    End Sub

#End Region 'Constructors

#Region "Methods"

    Private Sub _InitializeProcessors()
        _workflowProcessor = New Lazy(Of Processors.WorkflowProcessor)(Function() _LoadWorkflowProcessor())
    End Sub

    Private Function _LoadWorkflowProcessor() As Processors.WorkflowProcessor
        ' Null, empty or whitespace-only strings, including the parameterless constructor's
        ' default, use the processor's parameterless constructor.
        Return If(String.IsNullOrWhiteSpace(_connectionString),
                  New Processors.WorkflowProcessor,
                  New Processors.WorkflowProcessor(_connectionString))
    End Function

    Public Function GetDocumentCurrentState(documentId As Integer) As DocuProCommon.POCO.DocumentWorkflowState
        ' The processor is first built only after this check returns.
        DocuProCommon.Core.Argument.IsNumericStringNotNullAndGreaterThanZero(documentId, "documentId")
        Return _workflowProcessor.Value.GetDocumentCurrentState(documentId)
    End Function

#End Region 'Methods

End Class
