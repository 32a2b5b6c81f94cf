' Stand-ins for packages that the registry does not serve (NetSparkle, Prism, gong-wpf-dragdrop,
' Extended WPF Toolkit): only the members that the program calls, written from its callers.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media

Namespace NetSparkle
    ''' <summary>Where the auto-updater keeps its settings.</summary>
    Public Class RegistryConfiguration
        Public ReadOnly Property ReferenceAssembly As String

        Public Sub New(referenceAssembly As String)
            Me.ReferenceAssembly = referenceAssembly
        End Sub

        Public Overridable Function BuildRegistryPath() As String
            Return "Software\" & ReferenceAssembly & "\AutoUpdate"
        End Function
    End Class
End Namespace

Namespace Prism.Commands
    Public Class DelegateCommand
        Implements ICommand

        Private ReadOnly _Execute As Action
        Private ReadOnly _CanExecute As Func(Of Boolean)

        Public Sub New(execute As Action, Optional canExecute As Func(Of Boolean) = Nothing)
            _Execute = execute
            _CanExecute = canExecute
        End Sub

        Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged

        Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
            Return _CanExecute Is Nothing OrElse _CanExecute()
        End Function

        Public Sub Execute(parameter As Object) Implements ICommand.Execute
            _Execute()
        End Sub
    End Class

    Public Class DelegateCommand(Of T)
        Implements ICommand

        Private ReadOnly _Execute As Action(Of T)

        Public Sub New(execute As Action(Of T))
            _Execute = execute
        End Sub

        Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged

        Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
            Return True
        End Function

        Public Sub Execute(parameter As Object) Implements ICommand.Execute
            _Execute(CType(parameter, T))
        End Sub
    End Class
End Namespace

Namespace GongSolutions.Wpf.DragDrop
    Public Interface IDropInfo
        ReadOnly Property Data As Object
        ReadOnly Property VisualTarget As UIElement
        Property NotHandled As Boolean
    End Interface

    Public Interface IDropTarget
        Sub DragOver(dropInfo As IDropInfo)
        Sub Drop(dropInfo As IDropInfo)
    End Interface
End Namespace

Namespace Xceed.Wpf.Toolkit.Core.Utilities
    Public Class VisualTreeHelperEx
        ''' <summary>The nearest element of type T at or above the given one in the visual tree.</summary>
        Public Shared Function FindAncestorByType(Of T As DependencyObject)(element As DependencyObject) As T
            While element IsNot Nothing
                If TypeOf element Is T Then Return CType(element, T)
                element = VisualTreeHelper.GetParent(element)
            End While
            Return Nothing
        End Function
    End Class
End Namespace

Namespace NetSparkle
    ''' <summary>
    ''' Stand-in for the auto-updater: it keeps where updates are published and where its settings
    ''' live. No update service is reached from here, so it never finds an update.
    ''' </summary>
    Public Class Sparkle
        Public ReadOnly Property AppcastUrl As String
        Public ReadOnly Property Configuration As RegistryConfiguration

        Public Sub New(appcastUrl As String, configuration As RegistryConfiguration)
            Me.AppcastUrl = appcastUrl
            Me.Configuration = configuration
        End Sub
    End Class
End Namespace
