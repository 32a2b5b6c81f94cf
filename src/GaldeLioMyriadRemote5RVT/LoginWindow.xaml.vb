Imports Newtonsoft.Json

''' <summary>
''' Asks for the Remote Edit Server and the user's credentials, and logs in through the
''' connection. The previous connections are kept in My.Settings as ConnectionDetails JSON.
''' </summary>
Partial Public Class LoginWindow

    Private ReadOnly _Connection As RemoteServerConnection

    Public Sub New(connection As RemoteServerConnection)
        InitializeComponent()
        _Connection = connection
        AdvancedPanel.Visibility = If(My.Settings.LoginWindowAdvancedMode, Visibility.Visible, Visibility.Collapsed)
        Dim previous = (If(My.Settings.PreviousConnections?.Cast(Of String), Enumerable.Empty(Of String))).
            Select(Function(json) JsonConvert.DeserializeObject(Of ConnectionDetails)(json)).ToList()
        PreviousConnectionsComboBox.ItemsSource = previous
        ShowDetails(If(previous.FirstOrDefault, New ConnectionDetails))
    End Sub

    Private Sub ShowDetails(details As ConnectionDetails)
        DataContext = details
        PasswordBox.Password = details.PasswordPlain
    End Sub

    Private Sub PreviousConnectionsComboBox_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs) Handles PreviousConnectionsComboBox.SelectionChanged
        If PreviousConnectionsComboBox.SelectedItem IsNot Nothing Then ShowDetails(CType(PreviousConnectionsComboBox.SelectedItem, ConnectionDetails))
    End Sub

    ''' <summary>A failed login shows why and leaves the window open for another try.</summary>
    Private Sub OkButton_Click(sender As Object, e As RoutedEventArgs) Handles OkButton.Click
        Dim details = CType(DataContext, ConnectionDetails)
        details.PasswordPlain = PasswordBox.Password
        Try
            If Not _Connection.DoRemoteLogin(details) Then Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButton.OK, MessageBoxImage.Warning)
            Exit Sub
        End Try
        _Connection.StartTimer()
        ' A connection that cannot be remembered is reported, and the login goes on.
        Try
            RememberConnection(details)
        Catch ex As Exception
            ReportError("remembering the connection to the Remote Edit Server", ex, False)
        End Try
        DialogResult = True
    End Sub

    Private Shared Sub RememberConnection(details As ConnectionDetails)
        Dim connections As New Specialized.StringCollection
        connections.Add(JsonConvert.SerializeObject(details))
        For Each json In If(My.Settings.PreviousConnections?.Cast(Of String), Enumerable.Empty(Of String))
            If JsonConvert.DeserializeObject(Of ConnectionDetails)(json).ServerAddress <> details.ServerAddress Then connections.Add(json)
        Next
        My.Settings.PreviousConnections = connections
        My.Settings.Save()
    End Sub

End Class
