Namespace quameVik

    ''' <summary>
    ''' A piece of work that runs away from the user interface; each task says in Run what it does.
    ''' </summary>
    Public MustInherit Class BackgroundTask

        Protected MustOverride Sub Run(Optional ByVal state As Object = Nothing)

    End Class

End Namespace
