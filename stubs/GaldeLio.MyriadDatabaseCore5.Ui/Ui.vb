' Stand-in for the maker's GaldeLio.MyriadDatabaseCore5.Ui assembly, which is not to be had: the
' captions and the preference display controls that the program's XAML names.
Namespace GaldeLio.MyriadDatabaseCore5.Ui

    Public Class UiResources
        Public Shared ReadOnly Property CurrentUserPreferencesWindow_Title As String = "Preferences"
        Public Shared ReadOnly Property Ok As String = "OK"
        Public Shared ReadOnly Property Cancel As String = "Cancel"
        Public Shared ReadOnly Property ChangesHaveBeenMade As String = "Keep the changes that have been made"
        Public Shared ReadOnly Property WouldYouLikeToCancelMakingNewChanges As String = "Close without keeping the changes"
    End Class

    ''' <summary>
    ''' Shows each Boolean preference of its DataContext as a check box and each number as a text
    ''' box, both bound two way.
    ''' </summary>
    Public MustInherit Class PreferencesDisplayBase
        Inherits UserControl

        Protected Sub New(caption As String)
            Dim panel As New StackPanel
            AddHandler DataContextChanged,
                Sub()
                    panel.Children.Clear()
                    If DataContext Is Nothing Then Exit Sub
                    For Each p In DataContext.GetType().GetProperties().Where(Function(x) x.CanWrite)
                        Dim binding As New Binding(p.Name) With {.Mode = BindingMode.TwoWay}
                        If p.PropertyType Is GetType(Boolean) Then
                            Dim box As New CheckBox With {.Content = p.Name, .Margin = New Thickness(2)}
                            box.SetBinding(CheckBox.IsCheckedProperty, binding)
                            panel.Children.Add(box)
                        ElseIf p.PropertyType Is GetType(Integer) Then
                            panel.Children.Add(New Label With {.Content = p.Name})
                            Dim text As New TextBox With {.Margin = New Thickness(2)}
                            text.SetBinding(TextBox.TextProperty, binding)
                            panel.Children.Add(text)
                        End If
                    Next
                End Sub
            Content = New GroupBox With {.Header = caption, .Content = panel}
        End Sub
    End Class

    Public Class LayoutPreferencesDisplay
        Inherits PreferencesDisplayBase
        Public Sub New()
            MyBase.New("Layout")
        End Sub
    End Class

    Public Class PlayerPreferencesDisplay
        Inherits PreferencesDisplayBase
        Public Sub New()
            MyBase.New("Players")
        End Sub
    End Class

    Public Class RecorderPreferencesDisplay
        Inherits PreferencesDisplayBase
        Public Sub New()
            MyBase.New("Recorder")
        End Sub
    End Class

    Public Class MediaItemPreferencesDisplay
        Inherits PreferencesDisplayBase
        Public Sub New()
            MyBase.New("Media items")
        End Sub
    End Class

    Public Class SmoothEditPreferencesDisplay
        Inherits PreferencesDisplayBase
        Public Sub New()
            MyBase.New("Smooth edit")
        End Sub
    End Class

End Namespace
