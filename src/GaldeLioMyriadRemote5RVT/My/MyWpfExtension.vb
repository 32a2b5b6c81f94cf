Namespace My

    ''' <summary>
    ''' My.Application is the running Application, and My.Settings its user settings.
    ''' </summary>
    <HideModuleName>
    Friend Module MyWpfExtension

        Friend ReadOnly Property Application As Application
            Get
                Return CType(Global.System.Windows.Application.Current, Application)
            End Get
        End Property

        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property

    End Module

End Namespace

Partial Class Application

    Private _Info As ApplicationServices.AssemblyInfo

    ''' <summary>The program's assembly name, version and the like.</summary>
    Friend ReadOnly Property Info As ApplicationServices.AssemblyInfo
        Get
            If _Info Is Nothing Then _Info = New ApplicationServices.AssemblyInfo(GetType(Application).Assembly)
            Return _Info
        End Get
    End Property

End Class
