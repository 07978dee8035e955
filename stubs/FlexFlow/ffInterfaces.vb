' Stand-in for the client's business layer: the error form's interface.
Namespace FlexFlow.ffInterfaces

    ''' <summary>Shows an error to the operator: a message code, a text or an exception.</summary>
    Public Interface IFFErrorMessageForm
        Sub RaiseError(ByVal code As Integer, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "")
        Sub RaiseError(ByVal message As String, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "")
        Sub RaiseError(ByVal ex As Exception, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "")
    End Interface

End Namespace
