Namespace RES

    ''' <summary>
    ''' Base of the connection hub contract; it declares no members of its own.
    ''' </summary>
    Public Interface IConnectionBase
    End Interface

End Namespace
