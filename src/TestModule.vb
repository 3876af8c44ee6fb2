' Declares testModule, a procedure whose empty body does nothing.
Module TestModule

    Public Sub testModule()
    End Sub

End Module
