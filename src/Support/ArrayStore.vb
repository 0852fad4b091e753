' Exposes one integer array that any code in the assembly can share.
Namespace Support
Module ArrayStore

    ''' <summary>
    ''' Nothing until some caller assigns an array, so indexing it first throws.
    ''' </summary>
    Friend Values() As Integer

End Module
End Namespace
