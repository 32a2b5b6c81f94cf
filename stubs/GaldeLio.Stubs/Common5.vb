' Stand-in for the maker's GaldeLio.Common5 library, which is not to be had: only the members that
' the project calls, written from its callers.
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace GaldeLio.Common5

    ''' <summary>Debug log: lines go to a file in the temp folder while the mode is not 0 (Off).</summary>
    Public Class ___BRDebug
        Public Shared Property DebugMode As Integer = 0
        Public Shared Property LogFile As String = Path.Combine(Path.GetTempPath(), "GaldeLioDebug.log")
        Private Shared ReadOnly _Lock As New Object

        Public Shared Sub EnterMethod(Optional text As String = "", <CallerMemberName> Optional caller As String = "")
            Write($"> {caller} {text}")
        End Sub

        Public Shared Sub ExitMethod(Optional text As String = "", <CallerMemberName> Optional caller As String = "")
            Write($"< {caller} {text}")
        End Sub

        Public Shared Sub Append(text As String, mode As Integer, indent As DebugIndent)
            If DebugMode >= mode Then Write(text)
        End Sub

        Public Shared Sub ReportError(action As String, ex As Exception, silentMode As Boolean)
            DebugFunctions.ReportError(action, ex, silentMode)
        End Sub

        Friend Shared Sub Write(text As String)
            If DebugMode = 0 Then Exit Sub
            SyncLock _Lock
                Try
                    File.AppendAllText(LogFile, $"{Date.Now:yyyy-MM-dd HH:mm:ss.fff} {text}{Environment.NewLine}")
                Catch ex As IOException
                End Try
            End SyncLock
        End Sub
    End Class

    Public Enum DebugIndent
        None
        Indent
        Outdent
        ResetIndent
    End Enum

    Public Class BRDebug
        ''' <summary>Logs the entry and returns the mode the matching ExitMethod logs at.</summary>
        Public Shared Function EnterMethod(Optional text As String = "", Optional mode As Integer = 5, <CallerMemberName> Optional caller As String = "") As Integer
            ___BRDebug.Write($"> {caller} {text}")
            Return mode
        End Function

        Public Shared Sub ExitMethod(Optional mode As Integer = 5, <CallerMemberName> Optional caller As String = "")
            ___BRDebug.Write($"< {caller}")
        End Sub

        Public Shared Sub Append(text As String)
            ___BRDebug.Write(text)
        End Sub

        Public Shared Sub Append(ex As Exception)
            ___BRDebug.Write(ex.ToString())
        End Sub
    End Class

    Partial Public Module DebugFunctions
        Public Sub InitDebug(customFilePart As String, customFilePaths As List(Of String), mode As Integer)
            ___BRDebug.LogFile = Path.Combine(Path.GetTempPath(), $"GaldeLioDebug-{customFilePart}.log")
            ___BRDebug.DebugMode = mode
        End Sub

        Public Sub EnterMethod(Optional text As String = "", <CallerMemberName> Optional caller As String = "")
            ___BRDebug.Write($"> {caller} {text}")
        End Sub

        Public Sub ExitMethod(Optional text As String = "", <CallerMemberName> Optional caller As String = "")
            ___BRDebug.Write($"< {caller} {text}")
        End Sub

        ''' <summary>The form with a mode first: logged only while the debug mode reaches it.</summary>
        Public Sub EnterMethod(mode As Integer, Optional text As String = "", <CallerMemberName> Optional caller As String = "")
            EnterMethod2(mode, text, caller)
        End Sub

        Public Sub ExitMethod(mode As Integer, Optional text As String = "", <CallerMemberName> Optional caller As String = "")
            ExitMethod2(mode, text, caller)
        End Sub

        Public Sub EnterMethod2(mode As Integer, text As String, <CallerMemberName> Optional caller As String = "")
            If ___BRDebug.DebugMode >= mode Then ___BRDebug.Write($"> {caller} {text}")
        End Sub

        Public Sub ExitMethod2(mode As Integer, text As String, <CallerMemberName> Optional caller As String = "")
            If ___BRDebug.DebugMode >= mode Then ___BRDebug.Write($"< {caller} {text}")
        End Sub

        Public Sub Append(text As String)
            ___BRDebug.Write(text)
        End Sub

        Public Sub Debug(text As String, Optional reason As String = "", <CallerMemberName> Optional caller As String = "")
            ___BRDebug.Write($"{caller} {text} {reason}")
        End Sub

        Public Sub AppendException2(ex As Exception)
            ___BRDebug.Write(ex.ToString())
        End Sub

        ''' <summary>Logs the error; a program with a user interface shows it as well when not silent.</summary>
        Public Sub ReportError(action As String, ex As Exception, silentMode As Boolean)
            Dim text = $"Error {action}: {ex?.Message}"
            ___BRDebug.Write(text)
            If silentMode Then Exit Sub
            Console.Error.WriteLine(text)
            ' WPF is touched only where a WPF program has already loaded it.
            If AppDomain.CurrentDomain.GetAssemblies().Any(Function(a) a.GetName().Name = "PresentationFramework") Then ShowError(text)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Private Sub ShowError(text As String)
            Dim app = System.Windows.Application.Current
            If app IsNot Nothing Then app.Dispatcher.Invoke(Sub() System.Windows.MessageBox.Show(text, "Error", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error))
        End Sub

        Public Function CheckFileExists(fileName As String) As Boolean
            Return Not String.IsNullOrEmpty(fileName) AndAlso File.Exists(fileName)
        End Function

        <Extension>
        Public Function ToInvariantString(value As Integer) As String
            Return value.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>True when the two values are no more than margin apart.</summary>
        Public Function IsNumberNear(value1 As Double, value2 As Double, margin As Double) As Boolean
            Return Math.Abs(value1 - value2) <= margin
        End Function
    End Module

    Public Class GeneralEx
        Public Shared Sub DFSDelete(fileName As String)
            File.Delete(fileName)
        End Sub
    End Class

    Public Class ProgressClass
    End Class

    Public Class ProgressClassTracker
    End Class

    Public Class ProgressItem
        Public Property Progress As Double
        Public Property SequenceIndex As Integer
    End Class

End Namespace

Namespace GaldeLio.Common5.Metrics

    ''' <summary>Records the events it is given, so that a caller can see what was tracked.</summary>
    Public Class ObjectWatcher
        Public Shared ReadOnly TrackedEvents As New List(Of (Source As Object, Name As String, Properties As Dictionary(Of String, String), Metrics As Dictionary(Of String, Double)))

        Private ReadOnly _Source As Object

        Public Sub New(source As Object)
            _Source = source
        End Sub

        Public Sub TrackEvent(name As String, properties As Dictionary(Of String, String), metrics As Dictionary(Of String, Double))
            SyncLock TrackedEvents
                TrackedEvents.Add((_Source, name, properties, metrics))
            End SyncLock
        End Sub
    End Class

End Namespace

Namespace GaldeLio.Common5
    Public Class ___BRGeneral
        Public Shared Function CheckFileExists(fileName As String) As Boolean
            Return DebugFunctions.CheckFileExists(fileName)
        End Function
    End Class
End Namespace

Namespace GaldeLio.Common5
    ' The folders that every program of the suite shares.
    Public Class SharedSettings
        Public Property MyriadLocalFileDirectory As String
        Public Property FileLocations As New FileLocationsClass

        Public Class FileLocationsClass
            Public Property Users As String
        End Class
    End Class
End Namespace
