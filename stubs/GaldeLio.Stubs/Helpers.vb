' Stand-ins for helpers of the maker's libraries (XML settings, audio formats, folders, window
' placement, titles, macro command lists), which are not to be had: only what the program calls.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Xml.Linq

Namespace GaldeLio.Common5

    ''' <summary>Reads and writes settings values as XML elements named after the setting.</summary>
    Public Class XmlFn
        Public Shared Function ReadXmlValue(Of T)(parent As XElement, name As String, defaultValue As T) As T
            Dim element = parent?.Element(name)
            If element Is Nothing Then Return defaultValue
            Try
                If GetType(T) Is GetType(TimeSpan) Then Return CType(CObj(TimeSpan.Parse(element.Value, Globalization.CultureInfo.InvariantCulture)), T)
                Return CType(Convert.ChangeType(element.Value, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
            Catch ex As FormatException
                Return defaultValue
            End Try
        End Function

        Public Shared Function GetOrCreateElement(parent As XElement, name As String) As XElement
            Dim element = parent.Element(name)
            If element Is Nothing Then
                element = New XElement(name)
                parent.Add(element)
            End If
            Return element
        End Function

        Public Shared Function ToXElement(value As Object, name As String) As XElement
            Return New XElement(name, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
        End Function
    End Class

    Public Class BrowseForFolder
        ''' <summary>The folder the user typed, or "" when cancelled.</summary>
        Public Shared Function ShowDialog(owner As Object, title As String, startFolder As String) As String
            Dim box As New TextBox With {.Text = startFolder, .MinWidth = 300, .Margin = New Thickness(5)}
            Return If(ShowInputDialog(title, TryCast(owner, Window), box), box.Text, "")
        End Function

        ''' <summary>Shows the inputs above an OK button; True when the user clicked OK.</summary>
        Friend Shared Function ShowInputDialog(title As String, owner As Window, ParamArray inputs As UIElement()) As Boolean
            Dim ok As New Button With {.Content = "OK", .IsDefault = True, .Margin = New Thickness(5)}
            Dim panel As New StackPanel
            For Each element In inputs
                panel.Children.Add(element)
            Next
            panel.Children.Add(ok)
            Dim dialog As New Window With {.Title = title, .Content = panel, .SizeToContent = SizeToContent.WidthAndHeight, .Owner = owner}
            AddHandler ok.Click, Sub() dialog.DialogResult = True
            Return dialog.ShowDialog() = True
        End Function
    End Class

    Public Module SharedMethods
        Public Function GetApplicationTitle() As String
            Return If(Application.Current?.MainWindow?.Title, AppDomain.CurrentDomain.FriendlyName)
        End Function

        Public Function CreateDirectory(path As String, silentMode As Boolean) As Boolean
            Try
                Directory.CreateDirectory(path)
                Return True
            Catch ex As Exception
                ReportError($"creating the folder '{path}'", ex, silentMode)
                Return False
            End Try
        End Function

        ''' <summary>The text with every character that a file name can't hold replaced.</summary>
        Public Function SanitiseFilename(text As String, replacement As String) As String
            Dim result As New Text.StringBuilder
            For Each ch In If(text, "")
                If Path.GetInvalidFileNameChars().Contains(ch) Then result.Append(replacement) Else result.Append(ch)
            Next
            Return result.ToString()
        End Function

        Public Function GetStationLogoFileTitle(stationId As Integer) As String
            Return $"StationLogo{stationId}.png"
        End Function
    End Module

    Public Class DatabaseDescription
        Public Property Name As String
    End Class

End Namespace

Namespace GaldeLio.Common5.Metrics
    Public Module MetricsFunctions
        ''' <summary>("a", "1", "b", "2") gives {a: 1, b: 2}.</summary>
        Public Function GetPropertiesFromPairsArray(ParamArray pairs As String()) As Dictionary(Of String, String)
            Dim result As New Dictionary(Of String, String)
            For i = 0 To pairs.Length - 2 Step 2
                result(pairs(i)) = pairs(i + 1)
            Next
            Return result
        End Function

        Public Sub AppCenterTrackEvent(name As String, properties As Dictionary(Of String, String))
            Call New ObjectWatcher(Nothing).TrackEvent(name, properties, Nothing)
        End Sub
    End Module
End Namespace

Namespace GaldeLio.Multimedia5
    Public Class AudioFormat
        Public Enum FormatTypeEnum
            Pcm = 0
            Mp3 = 1
            Opus = 2
            All = 255
        End Enum

        Public Enum WavFormatTagsEnum
            Pcm = 1
            Adpcm = 2
        End Enum

        Public Enum FormatChooserSectionEnum
            All
        End Enum

        Public Property FormatType As FormatTypeEnum
        Public Property SampleRate As Integer
        Public Property Channels As Integer
        Public Property WavFormatTag As WavFormatTagsEnum = WavFormatTagsEnum.Pcm

        Public Sub New(formatType As FormatTypeEnum, sampleRate As Integer, channels As Integer)
            Me.FormatType = formatType
            Me.SampleRate = sampleRate
            Me.Channels = channels
        End Sub

        ''' <summary>"type,rate,channels,tag" as numbers, e.g. "0,44100,2,2".</summary>
        Public Property LegacySerialisation As String
            Get
                Return $"{CInt(FormatType)},{SampleRate},{Channels},{CInt(WavFormatTag)}"
            End Get
            Set(value As String)
                Dim parts = If(value, "").Split(","c)
                If parts.Length <> 4 Then Exit Property
                FormatType = CType(CInt(parts(0)), FormatTypeEnum)
                SampleRate = CInt(parts(1))
                Channels = CInt(parts(2))
                WavFormatTag = CType(CInt(parts(3)), WavFormatTagsEnum)
            End Set
        End Property

        Public Shared Function GetAudioFileExtension(formatType As FormatTypeEnum) As String
            Select Case formatType
                Case FormatTypeEnum.Mp3 : Return "mp3"
                Case FormatTypeEnum.Opus : Return "opus"
                Case Else : Return "wav"
            End Select
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is AudioFormat AndAlso CType(obj, AudioFormat).LegacySerialisation = LegacySerialisation
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return LegacySerialisation.GetHashCode()
        End Function

        ''' <summary>Lets the user pick the format type and sample rate.</summary>
        Public Sub ShowFormatChooser(owner As Window, allowedTypes As FormatTypeEnum, sections As FormatChooserSectionEnum)
            Dim types As New ComboBox With {.ItemsSource = [Enum].GetValues(GetType(FormatTypeEnum)).Cast(Of FormatTypeEnum).Where(Function(t) t <> FormatTypeEnum.All).ToList(), .SelectedItem = FormatType, .Margin = New Thickness(5)}
            Dim rate As New TextBox With {.Text = SampleRate.ToString(), .Margin = New Thickness(5)}
            Dim newRate As Integer
            If GaldeLio.Common5.BrowseForFolder.ShowInputDialog("Audio format", owner, types, rate) AndAlso Integer.TryParse(rate.Text, newRate) Then
                FormatType = CType(types.SelectedItem, FormatTypeEnum)
                SampleRate = newRate
            End If
        End Sub
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.Commands
    ''' <summary>
    ''' Base of the playout macro command processors. The playout engine is not to be had, so only
    ''' the commands that processors add to AvailableCommands are listed.
    ''' </summary>
    Public Class ProcessorBase
        Public Shared ReadOnly AvailableCommands As New List(Of CommandDetailsStructure)

        Public Shared Function GetAvailableCommandsText() As String
            Dim text As New Text.StringBuilder("Available commands" & Environment.NewLine)
            For Each details In AvailableCommands
                text.AppendLine($"{details.Name}{vbTab}{details.Description}")
            Next
            Return text.ToString()
        End Function

        Public Shared Function GetAvailableCommandsHtml() As String
            Dim html As New Text.StringBuilder("<html><body><h1>Available commands</h1><table>")
            For Each details In AvailableCommands
                html.Append($"<tr><td>{Net.WebUtility.HtmlEncode(details.Name)}</td><td>{Net.WebUtility.HtmlEncode(details.Description)}</td></tr>")
            Next
            Return html.Append("</table></body></html>").ToString()
        End Function
    End Class
End Namespace
