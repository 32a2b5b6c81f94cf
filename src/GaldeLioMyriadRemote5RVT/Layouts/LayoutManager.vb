Namespace Layouts

    ''' <summary>
    ''' Keeps the program's layouts. The application holds the one instance that every window
    ''' shares.
    ''' </summary>
    Public Class LayoutManager
    End Class

End Namespace
