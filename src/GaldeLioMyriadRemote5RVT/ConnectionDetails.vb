Imports System.ComponentModel

''' <summary>
''' Holds the server address, the two ports and the credentials for a remote connection. Each setter
''' raises PropertyChanged only when it stores a value that differs from the current one, so bound
''' controls refresh without redundant notifications.
''' </summary>
Friend Class ConnectionDetails
    Implements INotifyPropertyChanged

    Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' The property setters pass their own property names as literals, so a binding or listener
    ''' keyed on a different spelling will not see the change.
    ''' </summary>
    Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub

    Private _ServerAddress As String = ""
    Public Property ServerAddress As String
        Get
            Return _ServerAddress
        End Get
        Set(value As String)
            ' The Nothing test runs first because calling Equals on a Nothing field would throw.
            ' While the field is Nothing, any assignment, including Nothing itself, is stored and
            ' notified.
            If (_ServerAddress Is Nothing) OrElse (Not _ServerAddress.Equals(value)) Then
                _ServerAddress = value
                NotifyPropertyChanged("ServerAddress")
            End If
        End Set
    End Property

    Private _ControlPort As Integer = 6948
    Public Property ControlPort As Integer
        Get
            Return _ControlPort
        End Get
        Set(value As Integer)
            ' An incoming 60970 is replaced by the default 6948 before the comparison. If the port
            ' is already 6948, setting 60970 therefore changes nothing and raises no event.
            If value = 60970 Then value = 6948
            If Not _ControlPort.Equals(value) Then
                _ControlPort = value
                NotifyPropertyChanged("ControlPort")
            End If
        End Set
    End Property

    Private _MediaPort As Integer = 6949
    Public Property MediaPort As Integer
        Get
            Return _MediaPort
        End Get
        Set(value As Integer)
            ' This mirrors ControlPort: an incoming 60971 is stored as the default 6949 before the
            ' change check.
            If value = 60971 Then value = 6949
            If Not _MediaPort.Equals(value) Then
                _MediaPort = value
                NotifyPropertyChanged("MediaPort")
            End If
        End Set
    End Property

    <Newtonsoft.Json.JsonIgnore()>
    Public Property ControlConnectionBasePath As String
        Get
            Return $"http://{ServerAddress}:{ControlPort}"
        End Get
        Set(value As String)
            'Cannot set then deduce from this
        End Set
    End Property

    ''' <summary>
    ''' This is built the same way as ControlConnectionBasePath but uses MediaPort, and it is
    ''' likewise not serialized or settable.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore()>
    Public Property MediaConnectionBasePath As String
        Get
            Return $"http://{ServerAddress}:{MediaPort}"
        End Get
        Set(value As String)
            'Cannot set then deduce from this
        End Set
    End Property

    Private _Username As String
    Public Property Username As String
        Get
            Return _Username
        End Get
        Set(value As String)
            If (_Username Is Nothing) OrElse (Not _Username.Equals(value)) Then
                _Username = value
                NotifyPropertyChanged("Username")
            End If
        End Set
    End Property

    Private _PasswordPlain As String
    ''' <summary>
    ''' The plain password is excluded from JSON. The only form of the password that reaches
    ''' serialized output is RememberedPassword.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore()>
    Public Property PasswordPlain As String
        Get
            Return _PasswordPlain
        End Get
        Set(value As String)
            If (_PasswordPlain Is Nothing) OrElse (Not _PasswordPlain.Equals(value)) Then
                _PasswordPlain = value
                NotifyPropertyChanged("PasswordPlain")
            End If
        End Set
    End Property

    Private _RememberPassword As Boolean = True
    Public Property RememberPassword As Boolean
        Get
            Return _RememberPassword
        End Get
        Set(value As Boolean)
            If Not _RememberPassword.Equals(value) Then
                _RememberPassword = value
                NotifyPropertyChanged("RememberPassword")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns Nothing when RememberPassword is False, and otherwise returns
    ''' PasswordPlain encrypted with fixed passphrase, salt and IV arguments. The setter decrypts
    ''' with the same arguments, so a value written by the getter restores the same PasswordPlain.
    ''' The setter does not check RememberPassword.
    ''' </summary>
    Public Property RememberedPassword As String
        Get
            If Not RememberPassword Then Return Nothing
            Return CryptoAES.Encrypt(PasswordPlain, "<CRYPTO_PASSPHRASE>", "<CRYPTO_SALT>", "<CRYPTO_IV>")
        End Get
        Set(value As String)
            ' Any exception from decryption is caught, and PasswordPlain keeps its previous value.
            Try
                PasswordPlain = CryptoAES.Decrypt(value, "<CRYPTO_PASSPHRASE>", "<CRYPTO_SALT>", "<CRYPTO_IV>")
            Catch ex As Exception

            End Try
        End Set
    End Property

End Class
