' Stand-ins for packages that the registry does not serve (NetSparkle, Prism, gong-wpf-dragdrop,
' Extended WPF Toolkit): only the members that the program calls, written from its callers.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media

<Assembly: Markup.XmlnsDefinition("urn:gong-wpf-dragdrop", "GongSolutions.Wpf.DragDrop")>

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

        ''' <summary>
        ''' A Nothing execute is accepted and a Nothing canExecute means always executable, unlike
        ''' Prism, whose constructors throw ArgumentNullException for either.
        ''' </summary>
        Public Sub New(execute As Action, Optional canExecute As Func(Of Boolean) = Nothing)
            _Execute = execute
            _CanExecute = canExecute
        End Sub

        ''' <summary>
        ''' Nothing here ever raises CanExecuteChanged, unlike Prism, whose RaiseCanExecuteChanged
        ''' does.
        ''' </summary>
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

        ''' <summary>
        ''' Any T is accepted, unlike Prism, which throws InvalidCastException here when T is a
        ''' value type that is not Nullable.
        ''' </summary>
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

    ''' <summary>
    ''' Attached properties that make an element a drop target: its DropHandler is handed WPF's
    ''' DragOver and Drop, with the dragged data and the element under the pointer. A handler that
    ''' sets NotHandled leaves the event to WPF's default handling.
    ''' </summary>
    Public NotInheritable Class DragDrop
        Public Shared ReadOnly IsDropTargetProperty As DependencyProperty = DependencyProperty.RegisterAttached("IsDropTarget", GetType(Boolean), GetType(DragDrop), New PropertyMetadata(False, AddressOf IsDropTargetChanged))
        Public Shared ReadOnly DropHandlerProperty As DependencyProperty = DependencyProperty.RegisterAttached("DropHandler", GetType(IDropTarget), GetType(DragDrop))

        Public Shared Function GetIsDropTarget(element As UIElement) As Boolean
            Return CBool(element.GetValue(IsDropTargetProperty))
        End Function

        Public Shared Sub SetIsDropTarget(element As UIElement, value As Boolean)
            element.SetValue(IsDropTargetProperty, value)
        End Sub

        Public Shared Function GetDropHandler(element As UIElement) As IDropTarget
            Return CType(element.GetValue(DropHandlerProperty), IDropTarget)
        End Function

        Public Shared Sub SetDropHandler(element As UIElement, value As IDropTarget)
            element.SetValue(DropHandlerProperty, value)
        End Sub

        Private Shared Sub IsDropTargetChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim element = CType(d, UIElement)
            element.AllowDrop = CBool(e.NewValue)
            RemoveHandler element.DragOver, AddressOf Element_DragOver
            RemoveHandler element.Drop, AddressOf Element_Drop
            If element.AllowDrop Then
                AddHandler element.DragOver, AddressOf Element_DragOver
                AddHandler element.Drop, AddressOf Element_Drop
            End If
        End Sub

        Private Shared Sub Element_DragOver(sender As Object, e As DragEventArgs)
            HandToDropHandler(sender, e, Sub(handler, info) handler.DragOver(info))
        End Sub

        Private Shared Sub Element_Drop(sender As Object, e As DragEventArgs)
            HandToDropHandler(sender, e, Sub(handler, info) handler.Drop(info))
        End Sub

        Private Shared Sub HandToDropHandler(sender As Object, e As DragEventArgs, handOn As Action(Of IDropTarget, IDropInfo))
            Dim element = CType(sender, UIElement)
            Dim handler = GetDropHandler(element)
            ' Without a DropHandler nothing is done, unlike gong-wpf-dragdrop, which falls back to
            ' its default drop handler.
            If handler Is Nothing Then Exit Sub
            Dim formats = e.Data.GetFormats()
            ' VisualTarget is the element under the pointer here; in gong-wpf-dragdrop it is the
            ' drop-target element that raised the event.
            Dim info As New DropInfo With {
                .Data = If(formats.Length = 0, Nothing, e.Data.GetData(formats(0))),
                .VisualTarget = TryCast(element.InputHitTest(e.GetPosition(element)), UIElement)}
            handOn(handler, info)
            If Not info.NotHandled Then e.Handled = True
        End Sub

        Private Class DropInfo
            Implements IDropInfo
            Public Property Data As Object Implements IDropInfo.Data
            Public Property VisualTarget As UIElement Implements IDropInfo.VisualTarget
            Public Property NotHandled As Boolean Implements IDropInfo.NotHandled
        End Class
    End Class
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
