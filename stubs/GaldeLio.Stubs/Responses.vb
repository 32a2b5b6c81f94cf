' Stand-in for the result types of the maker's GaldeLio.MyriadCore5 library (namespace
' Connections.Responses), which is not to be had: only what the project calls.
Namespace GaldeLio.MyriadCore5.Connections.Responses

    ''' <summary>Outcome of a server call: an empty FailMessage means success.</summary>
    Public Class ResultBase
        Public Property FailMessage As String

        Public Sub New()
        End Sub

        Public Sub New(ex As Exception)
            FailMessage = ex?.Message
        End Sub

        Public ReadOnly Property Success As Boolean
            Get
                Return String.IsNullOrEmpty(FailMessage)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return If(Success, "", $" Failed: {FailMessage}")
        End Function
    End Class

    Public Class ObjectResult(Of T)
        Inherits ResultBase

        Public Property Result As T

        Public Sub New()
        End Sub

        Public Sub New(result As T)
            Me.Result = result
        End Sub

        Public Sub New(result As T, ex As Exception)
            MyBase.New(ex)
            Me.Result = result
        End Sub

        Public Sub New(ex As Exception)
            MyBase.New(ex)
        End Sub
    End Class

    Public Class BooleanResult
        Inherits ObjectResult(Of Boolean)

        Public Sub New()
        End Sub

        Public Sub New(result As Boolean)
            MyBase.New(result)
        End Sub

        Public Sub New(result As Boolean, ex As Exception)
            MyBase.New(result, ex)
        End Sub
    End Class

    Public Class IntegerResult
        Inherits ObjectResult(Of Integer)
    End Class

    Public Class StringResult
        Inherits ObjectResult(Of String)
    End Class

    Public Class GuidResult
        Inherits ObjectResult(Of Guid)
    End Class

    Public Class EnumResult(Of T As Structure)
        Inherits ObjectResult(Of T)
    End Class

    Public Class VoidResult
        Inherits ResultBase
    End Class

End Namespace
