Namespace Global.DocuProCommon.POCO

    Public Class DocumentWorkflowState

        ''' <summary>
        ''' Holds whatever text the workflow store has for a document's state.
        ''' </summary>
        Public Property State As String

    End Class

End Namespace
