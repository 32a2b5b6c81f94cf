Imports System.Runtime.Serialization


Namespace RESDataClient
    
    ''' <summary>
    ''' Because this is a Structure, assignment copies every field, subscribed PropertyChanged
    ''' handlers included. A setter called on a copy changes and notifies only that copy.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RESSettings.ServerProperties", [Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.MyriadRemote5.Server"),  _
     System.SerializableAttribute()>  _
    Public Structure RESSettingsServerProperties
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' ExtensionData is only for DataContract round-trips, so binary serialization through
        ''' Serializable leaves it out.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization accept payloads that lack this member. A
        ''' missing value stays at its default, such as TimeSpan.Zero, 0 or the enum's zero value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ExtroLeadInField As System.TimeSpan
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HighQualityChannelsField As RESSettingsChannelsEnum
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HighQualityFormatBitrateField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IntroLeadOutField As System.TimeSpan
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PreviewChannelsField As RESSettingsChannelsEnum
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PreviewFormatBitrateField As Integer
        
        ''' <summary>
        ''' Holds any incoming elements that this data contract does not declare, so that a value
        ''' read and then sent back keeps them; unlike the other setters, this one raises no
        ''' PropertyChanged and has no equality check.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Name or Order given, the element is named after the property, and unordered data
        ''' members are written alphabetically; the six members here are already declared in that
        ''' order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ExtroLeadIn() As System.TimeSpan
            Get
                Return Me.ExtroLeadInField
            End Get
            Set
                ' Assigning the value already held neither stores it nor raises PropertyChanged,
                ' so handlers see real changes only.
                If (Me.ExtroLeadInField.Equals(value) <> true) Then
                    ' The field is stored before the event is raised, so the boxed copy handed to
                    ' handlers as sender already holds the new value; swapping the two lines would
                    ' give them the old one.
                    Me.ExtroLeadInField = value
                    Me.RaisePropertyChanged("ExtroLeadIn")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HighQualityChannels() As RESSettingsChannelsEnum
            Get
                Return Me.HighQualityChannelsField
            End Get
            Set
                ' Enum Equals compares the underlying values, so setting the same channel value
                ' again raises nothing.
                If (Me.HighQualityChannelsField.Equals(value) <> true) Then
                    Me.HighQualityChannelsField = value
                    Me.RaisePropertyChanged("HighQualityChannels")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The setter accepts any Integer, including zero and negative numbers, because no range
        ''' check is made.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HighQualityFormatBitrate() As Integer
            Get
                Return Me.HighQualityFormatBitrateField
            End Get
            Set
                If (Me.HighQualityFormatBitrateField.Equals(value) <> true) Then
                    Me.HighQualityFormatBitrateField = value
                    Me.RaisePropertyChanged("HighQualityFormatBitrate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IntroLeadOut() As System.TimeSpan
            Get
                Return Me.IntroLeadOutField
            End Get
            Set
                ' TimeSpan equality compares ticks, so replacing TimeSpan.FromSeconds(1.5) with
                ' TimeSpan.FromMilliseconds(1500) holds the same 15,000,000 ticks and raises no
                ' event.
                If (Me.IntroLeadOutField.Equals(value) <> true) Then
                    Me.IntroLeadOutField = value
                    Me.RaisePropertyChanged("IntroLeadOut")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PreviewChannels() As RESSettingsChannelsEnum
            Get
                Return Me.PreviewChannelsField
            End Get
            Set
                ' Same pattern as HighQualityChannels: a differing value is stored, and then a
                ' notification is raised with the property's own name.
                If (Me.PreviewChannelsField.Equals(value) <> true) Then
                    Me.PreviewChannelsField = value
                    Me.RaisePropertyChanged("PreviewChannels")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PreviewFormatBitrate() As Integer
            Get
                Return Me.PreviewFormatBitrateField
            End Get
            Set
                ' Only a differing bitrate is stored and announced; for example, with 128 held,
                ' assigning 128 does nothing, while assigning 256 stores it and raises
                ' "PreviewFormatBitrate".
                If (Me.PreviewFormatBitrateField.Equals(value) <> true) Then
                    Me.PreviewFormatBitrateField = value
                    Me.RaisePropertyChanged("PreviewFormatBitrate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event's handler list is part of the Structure's value, so a handler added to one
        ''' copy is not seen by copies made earlier.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The sender is Me boxed, so it is a snapshot of the Structure at the moment of raising,
        ''' not a live reference to it.
        ''' </summary>
        Public Sub RaisePropertyChanged(ByVal propertyName As String)
            ' With no subscribers, RaiseEvent does nothing.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Structure
    
    ''' <summary>
    ''' Wrapped means both body members are written inside a single UpdateHourStartTimes element in
    ''' the tempuri.org namespace, and that element name must match what the service expects.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateHourStartTimes", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateHourStartTimesRequest
        
        ''' <summary>
        ''' Order fixes the element sequence, params first and then silentMode, and both peers must
        ''' agree on it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public params As GaldeLio.MyriadDatabaseCore5.ILog.UpdateStartTimesStructure
        
        ''' <summary>
        ''' silentMode travels after params in the wrapper because of its Order of 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public silentMode As Boolean
        
        ''' <summary>
        ''' Leaves silentMode False and params at its type's default, so a caller using this
        ''' constructor has to set both fields before the request is sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies both arguments straight into the public fields without validation, so whatever
        ''' params holds, including its default value, is sent as given.
        ''' </summary>
        Public Sub New(ByVal params As GaldeLio.MyriadDatabaseCore5.ILog.UpdateStartTimesStructure, ByVal silentMode As Boolean)
            MyBase.New
            Me.params = params
            Me.silentMode = silentMode
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply uses its own wrapper element, UpdateHourStartTimesResponse, in the same
    ''' tempuri.org namespace, and carries the Boolean result together with a params value.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateHourStartTimesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateHourStartTimesResponse
        
        ''' <summary>
        ''' The result is the first element inside the reply wrapper, ahead of params.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateHourStartTimesResult As Boolean
        
        ''' <summary>
        ''' Lets the reply carry a params value back beside the result, so a caller can read both
        ''' from one response object.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public params As GaldeLio.MyriadDatabaseCore5.ILog.UpdateStartTimesStructure
        
        ''' <summary>
        ''' Leaves UpdateHourStartTimesResult False and params at its default until the fields are
        ''' assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the result and params together; the parameter names match the fields, so the Me
        ''' qualifier is what selects the fields.
        ''' </summary>
        Public Sub New(ByVal UpdateHourStartTimesResult As Boolean, ByVal params As GaldeLio.MyriadDatabaseCore5.ILog.UpdateStartTimesStructure)
            MyBase.New
            Me.UpdateHourStartTimesResult = UpdateHourStartTimesResult
            Me.params = params
        End Sub
    End Class
End Namespace
