Namespace quameVik

    ''' <summary>
    ''' The arguments of an event that carries no data.
    ''' </summary>
    Public Class VoidEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The arguments of a task's StatusChanged event.
    ''' </summary>
    Public Class TaskStatusChangeArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The arguments of a task's TaskCompleted event.
    ''' </summary>
    Public Class TaskCompleteArgs
        Inherits EventArgs
    End Class

End Namespace
