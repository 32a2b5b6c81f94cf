Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.MyriadSecurity
Imports GaldeLio.MyriadMediaEngineCore5
Imports System.Threading.Tasks

''' <summary>
''' The interface to the Security SignalRHub.
''' Implement this to either provided a local implementation
''' of a client hub, or invoke the server SignalR Hub.
''' </summary>
Public Interface ISecuritySr

    Function GetMFASettings() As MFASettingsResult

    ''' <summary>
    ''' Enrolment takes two calls: OTPStartEnrol returns a string, then OTPCompleteEnrol takes the
    ''' user's code.
    ''' </summary>
    Function OTPStartEnrol() As Task(Of StringResult)
    Function OTPCompleteEnrol(userCode As String) As Task(Of BooleanResult)

    Function OTPDisable(userCode As String) As Task(Of BooleanResult)


    Class MFASettingsResult
        Inherits ResultBase

        Property OTPIssuer As String
        Property OTPLabel As String
        Property IsMFAEnabled As Boolean
        Property IsMFAEnabledLocalAuth As Boolean
        Property IsMFAEnabledRemoteAuth As Boolean

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Only FailMessage is set here; the strings stay Nothing and the flags stay False.
        ''' </summary>
        Public Sub New(failMessage As String)
            Me.FailMessage = failMessage
        End Sub
        Public Sub New(ex As Exception)
            MyBase.New(ex)
        End Sub

    End Class



End Interface
