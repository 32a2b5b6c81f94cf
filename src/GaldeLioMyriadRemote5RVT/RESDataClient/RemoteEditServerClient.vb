Option Strict On
Option Explicit On


Namespace RESDataClient
    
    ''' <summary>
    ''' Thin proxy over ClientBase. Each method passes its arguments unchanged to MyBase.Channel and
    ''' returns what the channel returns, with no checks, retries or state of its own. Any
    ''' call-order rule, such as which of Connect, OpenDatabase and OpenStation must come first, is
    ''' enforced only by the server, if at all. ClientBase opens the channel the first time Channel
    ''' is used. Once that channel faults, every later call on this instance throws, and a new
    ''' client must be created. DebuggerStepThrough makes the debugger step over these methods
    ''' instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class RemoteEditServerClient
        Inherits System.ServiceModel.ClientBase(Of GaldeLio.MyriadRemote5.RVT.RESDataClient.IRemoteEditServer)
        Implements GaldeLio.MyriadRemote5.RVT.RESDataClient.IRemoteEditServer
        
        ''' <summary>
        ''' Uses the one client endpoint in configuration for IRemoteEditServer. ClientBase throws
        ''' if the configuration has no such endpoint or more than one.
        ''' </summary>
        Public Sub New()
            ' ClientBase reads the configuration while this base constructor runs. A missing or
            ' ambiguous endpoint entry therefore fails at construction, before any service call is
            ' attempted.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' endpointConfigurationName must match the name of a client endpoint in configuration.
        ''' Address and binding both come from that entry.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' A Nothing name makes ClientBase throw ArgumentNullException. A name that matches no
            ' client endpoint entry fails while the endpoint is being loaded, still inside this
            ' constructor.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and other settings come from the named configuration entry, but its address is
        ''' replaced by remoteAddress, so one entry can serve several servers. The string must parse
        ''' as an absolute URI, otherwise building the EndpointAddress throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' Nothing for either argument makes ClientBase throw ArgumentNullException. The
            ' configured address is not used as a fallback.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, with the address already parsed, so no URI check happens here.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' An EndpointAddress can also carry an endpoint identity and address headers. This
            ' overload keeps them; the string overload has no way to supply them.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Bypasses configuration entirely. Limits such as the maximum received message size then
        ''' come only from the binding passed in, which matters for image reads and large lists.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Nothing for either argument makes ClientBase throw ArgumentNullException. Timeouts
            ' such as SendTimeout also come from this binding, and they bound how long each
            ' synchronous call below may block.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This method and ReadLogItem and ReadLogNextItem share one argument list, an Integer
        ''' reference plus LogItem.AdditionalInfoEnum, and one LogItem return type.
        ''' </summary>
        Public Function ReadLogPreviousItem(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As GaldeLio.MyriadDatabaseCore5.LogItem Implements IRemoteEditServer.ReadLogPreviousItem
            ' If the reply holds no item, Nothing reaches the caller unchanged; no default LogItem
            ' is substituted.
            Return MyBase.Channel.ReadLogPreviousItem(reference, additionalInfo)
        End Function
        
        ''' <summary>
        ''' In the task-returning forms, an error from the server normally surfaces when the task is
        ''' awaited, not at the call itself. Each sync and async pair sends the same operation over
        ''' the same channel.
        ''' </summary>
        Public Function ReadLogPreviousItemAsync(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.ReadLogPreviousItemAsync
            ' The channel's Task is handed back without being awaited here. No continuation runs
            ' on this object, and context capture is left to the caller's Await.
            Return MyBase.Channel.ReadLogPreviousItemAsync(reference, additionalInfo)
        End Function
        
        ''' <summary>
        ''' The Integer reference here is the same kind that ReadLogItemSequence, DeleteLogItem and
        ''' RestoreLogItem take. SetLogItemFlags takes it as Double instead.
        ''' </summary>
        Public Function ReadLogItem(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As GaldeLio.MyriadDatabaseCore5.LogItem Implements IRemoteEditServer.ReadLogItem
            Return MyBase.Channel.ReadLogItem(reference, additionalInfo)
        End Function
        
        Public Function ReadLogItemAsync(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.ReadLogItemAsync
            ' Task form of ReadLogItem. The Implements clause ties this exact signature to
            ' IRemoteEditServer, so both must change together.
            Return MyBase.Channel.ReadLogItemAsync(reference, additionalInfo)
        End Function
        
        ''' <summary>
        ''' Every silentMode flag in this class is passed straight through. What it suppresses is
        ''' decided by the server.
        ''' </summary>
        Public Function ReadLogItemsFromSequence(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.ReadLogItemsFromSequence
            ' startSequence and endSequence are LogItemSequence values, the type that
            ' ReadLogFirstSequence and ReadLogLastSequence return. additionalWhereSQL goes out as
            ' the same string, Nothing included, and the whole list returns in one reply message.
            Return MyBase.Channel.ReadLogItemsFromSequence(startSequence, endSequence, additionalInfo, additionalWhereSQL, silentMode)
        End Function
        
        Public Function ReadLogItemsFromSequenceAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem)) Implements IRemoteEditServer.ReadLogItemsFromSequenceAsync
            ' Task form of ReadLogItemsFromSequence. The List arrives complete when the Task
            ' finishes, not item by item.
            Return MyBase.Channel.ReadLogItemsFromSequenceAsync(startSequence, endSequence, additionalInfo, additionalWhereSQL, silentMode)
        End Function
        
        ''' <summary>
        ''' Unlike ReadLogItemsFromSequence, the end of the range is a count. numberItems is sent as
        ''' is, so a zero or negative count reaches the server unchecked.
        ''' </summary>
        Public Function ReadLogItemsFromCount(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal numberItems As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.ReadLogItemsFromCount
            Return MyBase.Channel.ReadLogItemsFromCount(startSequence, numberItems, additionalInfo, additionalWhereSQL, silentMode)
        End Function
        
        Public Function ReadLogItemsFromCountAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal numberItems As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem)) Implements IRemoteEditServer.ReadLogItemsFromCountAsync
            ' Task form of ReadLogItemsFromCount, with identical arguments in identical order.
            Return MyBase.Channel.ReadLogItemsFromCountAsync(startSequence, numberItems, additionalInfo, additionalWhereSQL, silentMode)
        End Function
        
        ''' <summary>
        ''' Same shape as ReadLogPreviousItem: an Integer reference and an AdditionalInfoEnum go in,
        ''' and one LogItem or Nothing comes out.
        ''' </summary>
        Public Function ReadLogNextItem(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As GaldeLio.MyriadDatabaseCore5.LogItem Implements IRemoteEditServer.ReadLogNextItem
            Return MyBase.Channel.ReadLogNextItem(reference, additionalInfo)
        End Function
        
        Public Function ReadLogNextItemAsync(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.ReadLogNextItemAsync
            ' Task form. Awaiting it yields the same LogItem the synchronous call would return.
            Return MyBase.Channel.ReadLogNextItemAsync(reference, additionalInfo)
        End Function
        
        ''' <summary>
        ''' sequenceBase is a plain Integer here, where other calls take a full LogItemSequence.
        ''' ReadNearestItemSequenceBaseByOffset returns an Integer of this kind, and the
        ''' ILog.HourStartItem result is the element type of ReadLogHourStartItems.
        ''' </summary>
        Public Function ReadLogHourStartItemFromSequence(ByVal sequenceBase As Integer, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem Implements IRemoteEditServer.ReadLogHourStartItemFromSequence
            Return MyBase.Channel.ReadLogHourStartItemFromSequence(sequenceBase, silentMode)
        End Function
        
        Public Function ReadLogHourStartItemFromSequenceAsync(ByVal sequenceBase As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem) Implements IRemoteEditServer.ReadLogHourStartItemFromSequenceAsync
            ' Task form of ReadLogHourStartItemFromSequence.
            Return MyBase.Channel.ReadLogHourStartItemFromSequenceAsync(sequenceBase, silentMode)
        End Function
        
        ''' <summary>
        ''' hourDateTime is passed through without conversion. Which zone the server expects is not
        ''' stated in this class.
        ''' </summary>
        Public Function ReadLogHourStartItemFromDate(ByVal hourDateTime As Date, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem Implements IRemoteEditServer.ReadLogHourStartItemFromDate
            ' Returns the same ILog.HourStartItem type as ReadLogHourStartItemFromSequence, keyed
            ' by a Date instead of an Integer.
            Return MyBase.Channel.ReadLogHourStartItemFromDate(hourDateTime, silentMode)
        End Function
        
        Public Function ReadLogHourStartItemFromDateAsync(ByVal hourDateTime As Date, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem) Implements IRemoteEditServer.ReadLogHourStartItemFromDateAsync
            ' Task form. A Date is a value type, so this argument can never be Nothing and is
            ' always sent.
            Return MyBase.Channel.ReadLogHourStartItemFromDateAsync(hourDateTime, silentMode)
        End Function
        
        ''' <summary>
        ''' The parameter names say UTC, but this class converts no time zones. Date values go out
        ''' with whatever Kind the caller gave them, so local times must be converted before the
        ''' call.
        ''' </summary>
        Public Function ReadLogHourStartItems(ByVal startHourUtc As Date, ByVal endHourUtc As Date, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem) Implements IRemoteEditServer.ReadLogHourStartItems
            ' The whole list for the range comes back in one reply, so a wide range grows the
            ' message toward the binding's size limits. An endHourUtc earlier than startHourUtc is
            ' not caught here.
            Return MyBase.Channel.ReadLogHourStartItems(startHourUtc, endHourUtc, silentMode)
        End Function
        
        Public Function ReadLogHourStartItemsAsync(ByVal startHourUtc As Date, ByVal endHourUtc As Date, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem)) Implements IRemoteEditServer.ReadLogHourStartItemsAsync
            ' Task form of ReadLogHourStartItems, with the same two Date arguments, also
            ' unconverted.
            Return MyBase.Channel.ReadLogHourStartItemsAsync(startHourUtc, endHourUtc, silentMode)
        End Function
        
        ''' <summary>
        ''' Takes the same two LogItemSequence bounds as ReadLogItemsFromSequence but returns an
        ''' ILog.ReadItemsResult instead of a bare List, and has no additionalInfo or SQL argument.
        ''' </summary>
        Public Function ReadLogDisplayItems(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.ILog.ReadItemsResult Implements IRemoteEditServer.ReadLogDisplayItems
            Return MyBase.Channel.ReadLogDisplayItems(startSequence, endSequence, silentMode)
        End Function
        
        Public Function ReadLogDisplayItemsAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.ReadItemsResult) Implements IRemoteEditServer.ReadLogDisplayItemsAsync
            ' Task form of ReadLogDisplayItems, wrapping ILog.ReadItemsResult in a Task.
            Return MyBase.Channel.ReadLogDisplayItemsAsync(startSequence, endSequence, silentMode)
        End Function
        
        ''' <summary>
        ''' The bounds here are Integer sequence bases, the kind ReadLogHourStartItemFromSequence
        ''' takes. populateMissingSequences is a second Boolean forwarded alongside silentMode.
        ''' </summary>
        Public Function ReadDisplayItemsForHours(ByVal startSequenceBase As Integer, ByVal endSequenceBase As Integer, ByVal populateMissingSequences As Boolean, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.ReadDisplayItemsForHours
            Return MyBase.Channel.ReadDisplayItemsForHours(startSequenceBase, endSequenceBase, populateMissingSequences, silentMode)
        End Function
        
        Public Function ReadDisplayItemsForHoursAsync(ByVal startSequenceBase As Integer, ByVal endSequenceBase As Integer, ByVal populateMissingSequences As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem)) Implements IRemoteEditServer.ReadDisplayItemsForHoursAsync
            ' Task form with the two Booleans in the same order, populateMissingSequences before
            ' silentMode. Swapping them still compiles, so call sites need care.
            Return MyBase.Channel.ReadDisplayItemsForHoursAsync(startSequenceBase, endSequenceBase, populateMissingSequences, silentMode)
        End Function
        
        ''' <summary>
        ''' Nothing is converted locally: an Integer reference goes out and a LogItemSequence comes
        ''' back. That is the value the sequence-based reads, inserts and moves in this class
        ''' accept.
        ''' </summary>
        Public Function ReadLogItemSequence(ByVal reference As Integer) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogItemSequence
            Return MyBase.Channel.ReadLogItemSequence(reference)
        End Function
        
        Public Function ReadLogItemSequenceAsync(ByVal reference As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogItemSequenceAsync
            ' Task form of ReadLogItemSequence.
            Return MyBase.Channel.ReadLogItemSequenceAsync(reference)
        End Function
        
        ''' <summary>
        ''' Parameterless, but still sent to the server on each use because nothing is cached. Two
        ''' calls can return different LogItemSequence values.
        ''' </summary>
        Public Function ReadLogFirstSequence() As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogFirstSequence
            Return MyBase.Channel.ReadLogFirstSequence
        End Function
        
        Public Function ReadLogFirstSequenceAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogFirstSequenceAsync
            ' VB lets the empty argument list be omitted, so this line calls
            ' ReadLogFirstSequenceAsync rather than referring to it.
            Return MyBase.Channel.ReadLogFirstSequenceAsync
        End Function
        
        ''' <summary>
        ''' A LogItemSequence goes in and a LogItemSequence comes out, so the result can be passed
        ''' straight back as the next startSequence.
        ''' </summary>
        Public Function ReadLogNextItemSequenceFromSequence(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogNextItemSequenceFromSequence
            Return MyBase.Channel.ReadLogNextItemSequenceFromSequence(startSequence)
        End Function
        
        Public Function ReadLogNextItemSequenceFromSequenceAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogNextItemSequenceFromSequenceAsync
            ' Task form of ReadLogNextItemSequenceFromSequence.
            Return MyBase.Channel.ReadLogNextItemSequenceFromSequenceAsync(startSequence)
        End Function
        
        ''' <summary>
        ''' Same result type as the FromSequence variant, but it starts from an Integer reference
        ''' like the one ReadLogItem takes.
        ''' </summary>
        Public Function ReadLogNextItemSequenceFromReference(ByVal startReference As Integer) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogNextItemSequenceFromReference
            Return MyBase.Channel.ReadLogNextItemSequenceFromReference(startReference)
        End Function
        
        Public Function ReadLogNextItemSequenceFromReferenceAsync(ByVal startReference As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogNextItemSequenceFromReferenceAsync
            ' Task form of ReadLogNextItemSequenceFromReference.
            Return MyBase.Channel.ReadLogNextItemSequenceFromReferenceAsync(startReference)
        End Function
        
        ''' <summary>
        ''' Counterpart of ReadLogFirstSequence. Together they supply the two LogItemSequence bounds
        ''' that ReadLogItemsFromSequence and ReadLogDisplayItems accept.
        ''' </summary>
        Public Function ReadLogLastSequence() As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogLastSequence
            Return MyBase.Channel.ReadLogLastSequence
        End Function
        
        Public Function ReadLogLastSequenceAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogLastSequenceAsync
            ' Task form. Like ReadLogFirstSequenceAsync, it omits the empty parentheses.
            Return MyBase.Channel.ReadLogLastSequenceAsync
        End Function
        
        ''' <summary>
        ''' offset is a signed Integer sent as is, so a negative value reaches the server unchanged.
        ''' The starting point is a full LogItemSequence.
        ''' </summary>
        Public Function ReadLogItemSequenceByOffsetFromOffset(ByVal sequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal offset As Integer, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogItemSequenceByOffsetFromOffset
            Return MyBase.Channel.ReadLogItemSequenceByOffsetFromOffset(sequence, offset, silentMode)
        End Function
        
        Public Function ReadLogItemSequenceByOffsetFromOffsetAsync(ByVal sequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal offset As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogItemSequenceByOffsetFromOffsetAsync
            ' Task form of ReadLogItemSequenceByOffsetFromOffset.
            Return MyBase.Channel.ReadLogItemSequenceByOffsetFromOffsetAsync(sequence, offset, silentMode)
        End Function
        
        ''' <summary>
        ''' Uses the same Integer offset, but the start is split into sequenceBase and
        ''' sequenceIndex. Three Integer arguments in a row can be swapped without a compile error,
        ''' so named arguments help here.
        ''' </summary>
        Public Function ReadLogItemSequenceByOffsetFromIndex(ByVal sequenceBase As Integer, ByVal sequenceIndex As Integer, ByVal offset As Integer, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogItemSequenceByOffsetFromIndex
            Return MyBase.Channel.ReadLogItemSequenceByOffsetFromIndex(sequenceBase, sequenceIndex, offset, silentMode)
        End Function
        
        Public Function ReadLogItemSequenceByOffsetFromIndexAsync(ByVal sequenceBase As Integer, ByVal sequenceIndex As Integer, ByVal offset As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogItemSequenceByOffsetFromIndexAsync
            ' Task form, with the three Integers in the same order: sequenceBase, sequenceIndex,
            ' offset.
            Return MyBase.Channel.ReadLogItemSequenceByOffsetFromIndexAsync(sequenceBase, sequenceIndex, offset, silentMode)
        End Function
        
        ''' <summary>
        ''' The argument named sequenceBase is a LogItemSequence, yet the result is a bare Integer
        ''' of the kind ReadLogHourStartItemFromSequence and ReadDisplayItemsForHours take.
        ''' maxOffset and maxHours go out unchecked.
        ''' </summary>
        Public Function ReadNearestItemSequenceBaseByOffset(ByVal sequenceBase As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal maxOffset As Integer, ByVal maxHours As Integer) As Integer Implements IRemoteEditServer.ReadNearestItemSequenceBaseByOffset
            Return MyBase.Channel.ReadNearestItemSequenceBaseByOffset(sequenceBase, maxOffset, maxHours)
        End Function
        
        Public Function ReadNearestItemSequenceBaseByOffsetAsync(ByVal sequenceBase As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal maxOffset As Integer, ByVal maxHours As Integer) As System.Threading.Tasks.Task(Of Integer) Implements IRemoteEditServer.ReadNearestItemSequenceBaseByOffsetAsync
            ' The Integer result cannot be Nothing, so a case with no match can only show as some
            ' number from the server or as an exception.
            Return MyBase.Channel.ReadNearestItemSequenceBaseByOffsetAsync(sequenceBase, maxOffset, maxHours)
        End Function
        
        ''' <summary>
        ''' startTime is forwarded without any time zone conversion, as with the other Date
        ''' arguments.
        ''' </summary>
        Public Function ReadLogFirstItemSequenceAfterTime(ByVal startTime As Date) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.ReadLogFirstItemSequenceAfterTime
            ' The LogItemSequence returned can be used as startSequence in the range reads and in
            ' ReadLogNextItemSequenceFromSequence.
            Return MyBase.Channel.ReadLogFirstItemSequenceAfterTime(startTime)
        End Function
        
        Public Function ReadLogFirstItemSequenceAfterTimeAsync(ByVal startTime As Date) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.ReadLogFirstItemSequenceAfterTimeAsync
            ' Task form of ReadLogFirstItemSequenceAfterTime.
            Return MyBase.Channel.ReadLogFirstItemSequenceAfterTimeAsync(startTime)
        End Function
        
        ''' <summary>
        ''' logItems travels as one list in one message, so a long hour is also bound by the
        ''' binding's message size limits.
        ''' </summary>
        Public Function AddLogHour(ByVal hourDateTime As Date, ByVal logItems As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem), ByVal updateTiming As Boolean, ByVal actionLogNotes As String, ByVal addToHistory As Boolean, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.AddLogHour
            ' updateTiming, addToHistory and silentMode are three Booleans, split by the
            ' actionLogNotes String. Misplacing them still compiles. Only the server's Boolean
            ' comes back.
            Return MyBase.Channel.AddLogHour(hourDateTime, logItems, updateTiming, actionLogNotes, addToHistory, silentMode)
        End Function
        
        Public Function AddLogHourAsync(ByVal hourDateTime As Date, ByVal logItems As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem), ByVal updateTiming As Boolean, ByVal actionLogNotes As String, ByVal addToHistory As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.AddLogHourAsync
            ' Task form of AddLogHour. Awaiting it yields the same Boolean.
            Return MyBase.Channel.AddLogHourAsync(hourDateTime, logItems, updateTiming, actionLogNotes, addToHistory, silentMode)
        End Function
        
        ''' <summary>
        ''' A whole LogItem goes out and only a Boolean comes back. Any reference or sequence the
        ''' server assigns is not returned by this call.
        ''' </summary>
        Public Function WriteNewLogItem(ByVal logItem As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.WriteNewLogItem
            Return MyBase.Channel.WriteNewLogItem(logItem, silentMode)
        End Function
        
        Public Function WriteNewLogItemAsync(ByVal logItem As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.WriteNewLogItemAsync
            ' Task form of WriteNewLogItem.
            Return MyBase.Channel.WriteNewLogItemAsync(logItem, silentMode)
        End Function
        
        ''' <summary>
        ''' Same shape as WriteNewLogItem, one LogItem plus silentMode. The parameter is named item
        ''' here rather than logItem, which matters only to callers using named arguments.
        ''' </summary>
        Public Function WriteLogItem(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.WriteLogItem
            Return MyBase.Channel.WriteLogItem(item, silentMode)
        End Function
        
        Public Function WriteLogItemAsync(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.WriteLogItemAsync
            ' Task form of WriteLogItem.
            Return MyBase.Channel.WriteLogItemAsync(item, silentMode)
        End Function
        
        ''' <summary>
        ''' The LogItemSequence is computed by the server, not here. This call pairs with
        ''' GetLogInsertSequenceAfter and GetLogSequenceBetween.
        ''' </summary>
        Public Function GetLogInsertSequenceBefore(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.GetLogInsertSequenceBefore
            Return MyBase.Channel.GetLogInsertSequenceBefore(itemSequence, silentMode)
        End Function
        
        Public Function GetLogInsertSequenceBeforeAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.GetLogInsertSequenceBeforeAsync
            ' Task form of GetLogInsertSequenceBefore.
            Return MyBase.Channel.GetLogInsertSequenceBeforeAsync(itemSequence, silentMode)
        End Function
        
        ''' <summary>
        ''' The only one of the three insert-sequence calls without silentMode. Two LogItemSequence
        ''' values go in and a third comes out.
        ''' </summary>
        Public Function GetLogSequenceBetween(ByVal prevItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal postItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.GetLogSequenceBetween
            Return MyBase.Channel.GetLogSequenceBetween(prevItemSequence, postItemSequence)
        End Function
        
        Public Function GetLogSequenceBetweenAsync(ByVal prevItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal postItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.GetLogSequenceBetweenAsync
            ' Task form of GetLogSequenceBetween, with prevItemSequence still first.
            Return MyBase.Channel.GetLogSequenceBetweenAsync(prevItemSequence, postItemSequence)
        End Function
        
        ''' <summary>
        ''' Counterpart of GetLogInsertSequenceBefore, with identical arguments and result type.
        ''' </summary>
        Public Function GetLogInsertSequenceAfter(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.GetLogInsertSequenceAfter
            Return MyBase.Channel.GetLogInsertSequenceAfter(itemSequence, silentMode)
        End Function
        
        Public Function GetLogInsertSequenceAfterAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.GetLogInsertSequenceAfterAsync
            ' Task form of GetLogInsertSequenceAfter.
            Return MyBase.Channel.GetLogInsertSequenceAfterAsync(itemSequence, silentMode)
        End Function
        
        ''' <summary>
        ''' Takes the Integer reference plus three Booleans, softDelete, deleteVoiceLink and
        ''' silentMode, in that order. RestoreLogItem takes the same reference type.
        ''' </summary>
        Public Function DeleteLogItem(ByVal reference As Integer, ByVal softDelete As Boolean, ByVal deleteVoiceLink As Boolean, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.DeleteLogItem
            Return MyBase.Channel.DeleteLogItem(reference, softDelete, deleteVoiceLink, silentMode)
        End Function
        
        Public Function DeleteLogItemAsync(ByVal reference As Integer, ByVal softDelete As Boolean, ByVal deleteVoiceLink As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.DeleteLogItemAsync
            ' Task form. The three flags keep the order they have in DeleteLogItem.
            Return MyBase.Channel.DeleteLogItemAsync(reference, softDelete, deleteVoiceLink, silentMode)
        End Function
        
        ''' <summary>
        ''' An Integer reference goes in and a Boolean comes out. No record of deleted items is kept
        ''' here, so the caller supplies the reference itself.
        ''' </summary>
        Public Function RestoreLogItem(ByVal reference As Integer, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.RestoreLogItem
            Return MyBase.Channel.RestoreLogItem(reference, silentMode)
        End Function
        
        Public Function RestoreLogItemAsync(ByVal reference As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.RestoreLogItemAsync
            ' Task form of RestoreLogItem.
            Return MyBase.Channel.RestoreLogItemAsync(reference, silentMode)
        End Function
        
        ''' <summary>
        ''' Only a Boolean comes back, so the copy's new reference or sequence is not available from
        ''' this call and must be read separately.
        ''' </summary>
        Public Function CopyLogItem(ByVal sourceReference As Integer, ByVal copyToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.CopyLogItem
            ' The source is an Integer reference, while the target is a LogItemSequence such as
            ' ReadLogItemSequence or GetLogInsertSequenceBefore returns.
            Return MyBase.Channel.CopyLogItem(sourceReference, copyToBeforeSequence, silentMode)
        End Function
        
        Public Function CopyLogItemAsync(ByVal sourceReference As Integer, ByVal copyToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.CopyLogItemAsync
            ' Task form of CopyLogItem.
            Return MyBase.Channel.CopyLogItemAsync(sourceReference, copyToBeforeSequence, silentMode)
        End Function
        
        ''' <summary>
        ''' Unlike CopyLogItem, the source is a LogItemSequence and the result is a LogItemSequence
        ''' rather than a Boolean, so the server hands back a value the caller can use in later
        ''' calls.
        ''' </summary>
        Public Function MoveLogItem(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal moveToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence Implements IRemoteEditServer.MoveLogItem
            Return MyBase.Channel.MoveLogItem(itemSequence, moveToBeforeSequence, silentMode)
        End Function
        
        Public Function MoveLogItemAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal moveToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence) Implements IRemoteEditServer.MoveLogItemAsync
            ' Task form of MoveLogItem, returning Task(Of LogItemSequence).
            Return MyBase.Channel.MoveLogItemAsync(itemSequence, moveToBeforeSequence, silentMode)
        End Function
        
        ''' <summary>
        ''' Crosses the two type families: a MyriadMediaEngineCore5.MediaItem goes out and a
        ''' MyriadDatabaseCore5.LogItem comes back, the type WriteNewLogItem and AddLogHour accept.
        ''' </summary>
        Public Function GetNewLogItemFromMediaItem(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem) As GaldeLio.MyriadDatabaseCore5.LogItem Implements IRemoteEditServer.GetNewLogItemFromMediaItem
            Return MyBase.Channel.GetNewLogItemFromMediaItem(mediaItem)
        End Function
        
        Public Function GetNewLogItemFromMediaItemAsync(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem) Implements IRemoteEditServer.GetNewLogItemFromMediaItemAsync
            ' Task form of GetNewLogItemFromMediaItem.
            Return MyBase.Channel.GetNewLogItemFromMediaItemAsync(mediaItem)
        End Function
        
        ''' <summary>
        ''' logReference is Double here, while every other log reference in this class is Integer.
        ''' Integer to Double is a widening conversion, so Integer references still compile under
        ''' Option Strict. A Double that is not a whole number is sent as given.
        ''' </summary>
        Public Function SetLogItemFlags(ByVal logReference As Double, ByVal itemFlags As GaldeLio.MyriadDatabaseCore5.LogItemFlagsEnum, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.SetLogItemFlags
            ' itemFlags is a LogItemFlagsEnum forwarded with whatever bits the caller set.
            Return MyBase.Channel.SetLogItemFlags(logReference, itemFlags, silentMode)
        End Function
        
        Public Function SetLogItemFlagsAsync(ByVal logReference As Double, ByVal itemFlags As GaldeLio.MyriadDatabaseCore5.LogItemFlagsEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.SetLogItemFlagsAsync
            ' Task form with the same Double logReference, so Integer arguments widen here too.
            Return MyBase.Channel.SetLogItemFlagsAsync(logReference, itemFlags, silentMode)
        End Function
        
        ''' <summary>
        ''' Takes a LogItemSequence plus a LogItemChainTypeEnum. SetAllLogItemsInHourChainType takes
        ''' the same enum together with a start sequence.
        ''' </summary>
        Public Function SetLogItemChainType(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.SetLogItemChainType
            Return MyBase.Channel.SetLogItemChainType(itemSequence, newChainType, silentMode)
        End Function
        
        Public Function SetLogItemChainTypeAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.SetLogItemChainTypeAsync
            ' Task form of SetLogItemChainType.
            Return MyBase.Channel.SetLogItemChainTypeAsync(itemSequence, newChainType, silentMode)
        End Function
        
        ''' <summary>
        ''' sequenceBase is an Integer, as in ReadLogHourStartItemFromSequence.
        ''' DbCoreShared.QaeModeEnum appears only in this method and its Task form.
        ''' </summary>
        Public Function ChangeLogHourMode(ByVal sequenceBase As Integer, ByVal newHourMode As GaldeLio.MyriadDatabaseCore5.DbCoreShared.QaeModeEnum, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.ChangeLogHourMode
            Return MyBase.Channel.ChangeLogHourMode(sequenceBase, newHourMode, silentMode)
        End Function
        
        Public Function ChangeLogHourModeAsync(ByVal sequenceBase As Integer, ByVal newHourMode As GaldeLio.MyriadDatabaseCore5.DbCoreShared.QaeModeEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.ChangeLogHourModeAsync
            ' Task form of ChangeLogHourMode.
            Return MyBase.Channel.ChangeLogHourModeAsync(sequenceBase, newHourMode, silentMode)
        End Function
        
        ''' <summary>
        ''' Same argument shape as SetLogItemChainType, but the sequence argument is named
        ''' startSequence.
        ''' </summary>
        Public Function SetAllLogItemsInHourChainType(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.SetAllLogItemsInHourChainType
            Return MyBase.Channel.SetAllLogItemsInHourChainType(startSequence, newChainType, silentMode)
        End Function
        
        Public Function SetAllLogItemsInHourChainTypeAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.SetAllLogItemsInHourChainTypeAsync
            ' Task form of SetAllLogItemsInHourChainType.
            Return MyBase.Channel.SetAllLogItemsInHourChainTypeAsync(startSequence, newChainType, silentMode)
        End Function
        
        ''' <summary>
        ''' Only the Boolean comes back in the reply, so nothing populated on the server reaches the
        ''' caller's LogItem through this call.
        ''' </summary>
        Public Function PopulateAutoHookLogItem(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As Boolean Implements IRemoteEditServer.PopulateAutoHookLogItem
            Return MyBase.Channel.PopulateAutoHookLogItem(item, silentMode)
        End Function
        
        Public Function PopulateAutoHookLogItemAsync(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.PopulateAutoHookLogItemAsync
            ' Task form of PopulateAutoHookLogItem, with the same Boolean-only result.
            Return MyBase.Channel.PopulateAutoHookLogItemAsync(item, silentMode)
        End Function
        
        ''' <summary>
        ''' Being a Sub, this gives no success result. A failure shows only as an exception from the
        ''' channel.
        ''' </summary>
        Public Sub LogActionToLogHistory(ByVal eventId As GaldeLio.MyriadDatabaseCore5.SecurityLogging.ScheduledLogEventIdsEnum, ByVal firstReference As String, ByVal secondReference As String, ByVal notes As String, ByVal success As GaldeLio.Directory5.EventItem.DirectoryEventStatusEnum) Implements IRemoteEditServer.LogActionToLogHistory
            ' Both references are Strings, unlike the Integer log references elsewhere, and
            ' success is a DirectoryEventStatusEnum rather than a Boolean.
            MyBase.Channel.LogActionToLogHistory(eventId, firstReference, secondReference, notes, success)
        End Sub
        
        Public Function LogActionToLogHistoryAsync(ByVal eventId As GaldeLio.MyriadDatabaseCore5.SecurityLogging.ScheduledLogEventIdsEnum, ByVal firstReference As String, ByVal secondReference As String, ByVal notes As String, ByVal success As GaldeLio.Directory5.EventItem.DirectoryEventStatusEnum) As System.Threading.Tasks.Task Implements IRemoteEditServer.LogActionToLogHistoryAsync
            ' Returns a non-generic Task, so its completion is the whole result.
            Return MyBase.Channel.LogActionToLogHistoryAsync(eventId, firstReference, secondReference, notes, success)
        End Function
        
        ''' <summary>
        ''' Returns an ILog.BulkChangeManager from the server. This class does not hold on to it, so
        ''' each call gets a fresh reply.
        ''' </summary>
        Public Function GetBulkChangeManager() As GaldeLio.MyriadDatabaseCore5.ILog.BulkChangeManager Implements IRemoteEditServer.GetBulkChangeManager
            Return MyBase.Channel.GetBulkChangeManager
        End Function
        
        Public Function GetBulkChangeManagerAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.BulkChangeManager) Implements IRemoteEditServer.GetBulkChangeManagerAsync
            ' Task form. Like the other parameterless calls, it omits the parentheses.
            Return MyBase.Channel.GetBulkChangeManagerAsync
        End Function
        
        ''' <summary>
        ''' This asks the server on every call. No bulk-change state is tracked locally, so the
        ''' answer can change between two calls.
        ''' </summary>
        Public Function IsBulkChangeActive() As Boolean Implements IRemoteEditServer.IsBulkChangeActive
            Return MyBase.Channel.IsBulkChangeActive
        End Function
        
        ''' <summary>
        ''' Task form of IsBulkChangeActive, also asked afresh on each call.
        ''' </summary>
        Public Function IsBulkChangeActiveAsync() As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.IsBulkChangeActiveAsync
            Return MyBase.Channel.IsBulkChangeActiveAsync
        End Function
        
        ''' <summary>
        ''' Nothing in this class pairs BeginBulkChange with FinishBulkChange. If the caller fails
        ''' between the two, FinishBulkChange is not sent unless the caller sends it, for example
        ''' from a Finally block.
        ''' </summary>
        Public Sub BeginBulkChange() Implements IRemoteEditServer.BeginBulkChange
            MyBase.Channel.BeginBulkChange
        End Sub
        
        ''' <summary>
        ''' Task form of BeginBulkChange. Pairing it with FinishBulkChangeAsync is likewise left to
        ''' the caller.
        ''' </summary>
        Public Function BeginBulkChangeAsync() As System.Threading.Tasks.Task Implements IRemoteEditServer.BeginBulkChangeAsync
            Return MyBase.Channel.BeginBulkChangeAsync
        End Function
        
        ''' <summary>
        ''' A Sub with no result. Like BeginBulkChange, a failure shows only as an exception.
        ''' </summary>
        Public Sub FinishBulkChange() Implements IRemoteEditServer.FinishBulkChange
            MyBase.Channel.FinishBulkChange
        End Sub
        
        Public Function FinishBulkChangeAsync() As System.Threading.Tasks.Task Implements IRemoteEditServer.FinishBulkChangeAsync
            ' Task form of FinishBulkChange.
            Return MyBase.Channel.FinishBulkChangeAsync
        End Function
        
        ''' <summary>
        ''' This overload takes and returns the wrapper messages. The attribute hides it from
        ''' IntelliSense, so ordinary callers use the ByRef overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateHourStartTimes(ByVal request As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesRequest) As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesResponse Implements IRemoteEditServer.UpdateHourStartTimes
            ' Both UpdateHourStartTimes overloads end here. The ByRef overload reaches this line
            ' through its interface cast, so a change here affects both.
            Return MyBase.Channel.UpdateHourStartTimes(request)
        End Function
        
        ''' <summary>
        ''' Convenience form of UpdateHourStartTimes that hides the request and response wrappers.
        ''' params is ByRef, so after the call the caller's variable holds the structure from the
        ''' response, not the one passed in. This is the only method in this class that writes back
        ''' into a caller's argument; every other argument is ByVal.
        ''' </summary>
        Public Function UpdateHourStartTimes(ByRef params As GaldeLio.MyriadDatabaseCore5.ILog.UpdateStartTimesStructure, ByVal silentMode As Boolean) As Boolean
            ' A new request object is built on every call, so no field from an earlier call
            ' carries over.
            Dim inValue As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesRequest = New GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesRequest()
            ' params is read at this point, before the call. Its value now is what goes to the
            ' server, and the ByRef write-back happens only after a reply arrives.
            inValue.params = params
            ' silentMode travels inside the request here, whereas the other methods pass it as a
            ' separate argument to the channel.
            inValue.silentMode = silentMode
            ' The call goes through IRemoteEditServer so that inValue reaches the wrapper
            ' overload, which sends it over the channel. The server receives params and silentMode
            ' only as fields of inValue.
            Dim retVal As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesResponse = CType(Me,GaldeLio.MyriadRemote5.RVT.RESDataClient.IRemoteEditServer).UpdateHourStartTimes(inValue)
            ' The caller's structure is replaced even when the returned result is False, so keep a
            ' copy first if the original values are needed. If the response carries Nothing in
            ' params, the caller's variable becomes Nothing. If the call throws, this line is not
            ' reached and params keeps its old value.
            params = retVal.params
            ' The server's Boolean result is read only after params has already been overwritten.
            Return retVal.UpdateHourStartTimesResult
        End Function
        
        ''' <summary>
        ''' The task form has no ByRef convenience overload. Async callers build an
        ''' UpdateHourStartTimesRequest themselves and read the updated params from the response,
        ''' because that structure only exists once the task completes.
        ''' </summary>
        Public Function UpdateHourStartTimesAsync(ByVal request As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesRequest) As System.Threading.Tasks.Task(Of GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesResponse) Implements IRemoteEditServer.UpdateHourStartTimesAsync
            ' request.params and request.silentMode must be set before the call. The response
            ' exposes params and UpdateHourStartTimesResult, the two values the ByRef overload
            ' unpacks.
            Return MyBase.Channel.UpdateHourStartTimesAsync(request)
        End Function
        
        ''' <summary>
        ''' useReadCache is forwarded as given. This class keeps no cache of its own, so any cache
        ''' it selects is on the server.
        ''' </summary>
        Public Function ReadMediaItem(ByVal mediaId As Integer, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean, ByVal useReadCache As Boolean) As GaldeLio.MyriadMediaEngineCore5.MediaItem Implements IRemoteEditServer.ReadMediaItem
            ' mediaId is the Integer key used by the media reads, writes and deletes below.
            Return MyBase.Channel.ReadMediaItem(mediaId, additionalInfo, silentMode, useReadCache)
        End Function
        
        Public Function ReadMediaItemAsync(ByVal mediaId As Integer, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean, ByVal useReadCache As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadMediaEngineCore5.MediaItem) Implements IRemoteEditServer.ReadMediaItemAsync
            ' useReadCache comes last, after silentMode. Both are Booleans, so their order
            ' matters.
            Return MyBase.Channel.ReadMediaItemAsync(mediaId, additionalInfo, silentMode, useReadCache)
        End Function
        
        Public Function ReadMediaItemsRange(ByVal firstMediaId As Integer, ByVal lastMediaId As Integer, ByVal populateMissingSequences As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem) Implements IRemoteEditServer.ReadMediaItemsRange
            ' firstMediaId and lastMediaId are sent unchecked, so a reversed range reaches the
            ' server as given. The whole list comes back in one message.
            Return MyBase.Channel.ReadMediaItemsRange(firstMediaId, lastMediaId, populateMissingSequences, additionalInfo, silentMode)
        End Function
        
        Public Function ReadMediaItemsRangeAsync(ByVal firstMediaId As Integer, ByVal lastMediaId As Integer, ByVal populateMissingSequences As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem)) Implements IRemoteEditServer.ReadMediaItemsRangeAsync
            ' Task form of ReadMediaItemsRange.
            Return MyBase.Channel.ReadMediaItemsRangeAsync(firstMediaId, lastMediaId, populateMissingSequences, additionalInfo, silentMode)
        End Function
        
        ''' <summary>
        ''' Takes an explicit List(Of Integer) of ids instead of a range, sent as given, Nothing or
        ''' empty included. The flag is named populateMissingItems here, versus
        ''' populateMissingSequences in the range form.
        ''' </summary>
        Public Function ReadMediaItems(ByVal mediaIds As System.Collections.Generic.List(Of Integer), ByVal populateMissingItems As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem) Implements IRemoteEditServer.ReadMediaItems
            Return MyBase.Channel.ReadMediaItems(mediaIds, populateMissingItems, additionalInfo, silentMode)
        End Function
        
        Public Function ReadMediaItemsAsync(ByVal mediaIds As System.Collections.Generic.List(Of Integer), ByVal populateMissingItems As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem)) Implements IRemoteEditServer.ReadMediaItemsAsync
            ' Task form of ReadMediaItems.
            Return MyBase.Channel.ReadMediaItemsAsync(mediaIds, populateMissingItems, additionalInfo, silentMode)
        End Function
        
        ''' <summary>
        ''' formatType uses the enum declared in this namespace, not one from the shared core
        ''' libraries like the other enum arguments, so its members come from this service contract.
        ''' </summary>
        Public Function GetMediaItemFilename(ByVal mediaId As Integer, ByVal formatType As GaldeLio.MyriadRemote5.RVT.RESDataClient.AudioFormatFormatTypeEnum) As String Implements IRemoteEditServer.GetMediaItemFilename
            ' Returns the filename String as the server reports it. No path handling is done on it
            ' here.
            Return MyBase.Channel.GetMediaItemFilename(mediaId, formatType)
        End Function
        
        Public Function GetMediaItemFilenameAsync(ByVal mediaId As Integer, ByVal formatType As GaldeLio.MyriadRemote5.RVT.RESDataClient.AudioFormatFormatTypeEnum) As System.Threading.Tasks.Task(Of String) Implements IRemoteEditServer.GetMediaItemFilenameAsync
            ' Task form of GetMediaItemFilename.
            Return MyBase.Channel.GetMediaItemFilenameAsync(mediaId, formatType)
        End Function
        
        ''' <summary>
        ''' Returns a bare Integer id. isSweeper, useReservationSystem and silentMode are three
        ''' Booleans in a row, so positional mistakes compile.
        ''' </summary>
        Public Function FindFirstAvailableMediaIdByItemType(ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MyriadItemTypes, ByVal isSweeper As Boolean, ByVal useReservationSystem As Boolean, ByVal silentMode As Boolean) As Integer Implements IRemoteEditServer.FindFirstAvailableMediaIdByItemType
            Return MyBase.Channel.FindFirstAvailableMediaIdByItemType(itemType, isSweeper, useReservationSystem, silentMode)
        End Function
        
        Public Function FindFirstAvailableMediaIdByItemTypeAsync(ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MyriadItemTypes, ByVal isSweeper As Boolean, ByVal useReservationSystem As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Integer) Implements IRemoteEditServer.FindFirstAvailableMediaIdByItemTypeAsync
            ' Task form of FindFirstAvailableMediaIdByItemType.
            Return MyBase.Channel.FindFirstAvailableMediaIdByItemTypeAsync(itemType, isSweeper, useReservationSystem, silentMode)
        End Function
        
        ''' <summary>
        ''' flags is MyriadMedia.WriteMediaItemFlags, the same type DeleteMediaItem takes. The
        ''' result is only a Boolean.
        ''' </summary>
        Public Function WriteMediaItem(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As Boolean Implements IRemoteEditServer.WriteMediaItem
            Return MyBase.Channel.WriteMediaItem(mediaItem, additionalInfo, flags)
        End Function
        
        Public Function WriteMediaItemAsync(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.WriteMediaItemAsync
            ' Task form of WriteMediaItem.
            Return MyBase.Channel.WriteMediaItemAsync(mediaItem, additionalInfo, flags)
        End Function
        
        ''' <summary>
        ''' progress is sent as an ordinary argument. This method does not read it back after the
        ''' call.
        ''' </summary>
        Public Function DeleteMediaItem(ByVal mediaId As Integer, ByVal progress As GaldeLio.Common5.ProgressClass, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As Boolean Implements IRemoteEditServer.DeleteMediaItem
            ' flags uses the WriteMediaItemFlags type shared with WriteMediaItem, and the Boolean
            ' is the whole result.
            Return MyBase.Channel.DeleteMediaItem(mediaId, progress, flags)
        End Function
        
        Public Function DeleteMediaItemAsync(ByVal mediaId As Integer, ByVal progress As GaldeLio.Common5.ProgressClass, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.DeleteMediaItemAsync
            ' Task form. Here too, progress goes out once, with the request.
            Return MyBase.Channel.DeleteMediaItemAsync(mediaId, progress, flags)
        End Function
        
        ''' <summary>
        ''' An Integer id goes in and a MediaRange comes out. Nothing is cached, so each call asks
        ''' the server again.
        ''' </summary>
        Public Function ReadMediaRangeForId(ByVal mediaId As Integer) As GaldeLio.MyriadDatabaseCore5.MediaRange Implements IRemoteEditServer.ReadMediaRangeForId
            Return MyBase.Channel.ReadMediaRangeForId(mediaId)
        End Function
        
        Public Function ReadMediaRangeForIdAsync(ByVal mediaId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.MediaRange) Implements IRemoteEditServer.ReadMediaRangeForIdAsync
            ' Task form of ReadMediaRangeForId.
            Return MyBase.Channel.ReadMediaRangeForIdAsync(mediaId)
        End Function
        
        ''' <summary>
        ''' SearchMediaParams goes out as a single object, and IMedia.SearchMediaResults comes back
        ''' as a single object.
        ''' </summary>
        Public Function SearchMedia(ByVal params As GaldeLio.MyriadDatabaseCore5.SearchMediaParams) As GaldeLio.MyriadDatabaseCore5.IMedia.SearchMediaResults Implements IRemoteEditServer.SearchMedia
            Return MyBase.Channel.SearchMedia(params)
        End Function
        
        Public Function SearchMediaAsync(ByVal params As GaldeLio.MyriadDatabaseCore5.SearchMediaParams) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.IMedia.SearchMediaResults) Implements IRemoteEditServer.SearchMediaAsync
            ' Task form of SearchMedia.
            Return MyBase.Channel.SearchMediaAsync(params)
        End Function
        
        ''' <summary>
        ''' ignoreMediaId may be Nothing, in which case it is sent as an absent value.
        ''' </summary>
        Public Function ReadMediaIdsByExternalReference(ByVal externalReference As String, ByVal ignoreMediaId As System.Nullable(Of Integer)) As System.Collections.Generic.List(Of Integer) Implements IRemoteEditServer.ReadMediaIdsByExternalReference
            ' The ids come back as List(Of Integer), and whatever list the reply holds reaches the
            ' caller as received.
            Return MyBase.Channel.ReadMediaIdsByExternalReference(externalReference, ignoreMediaId)
        End Function
        
        Public Function ReadMediaIdsByExternalReferenceAsync(ByVal externalReference As String, ByVal ignoreMediaId As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of Integer)) Implements IRemoteEditServer.ReadMediaIdsByExternalReferenceAsync
            ' Task form of ReadMediaIdsByExternalReference.
            Return MyBase.Channel.ReadMediaIdsByExternalReferenceAsync(externalReference, ignoreMediaId)
        End Function
        
        ''' <summary>
        ''' Returns only a Boolean. GetMediaItemSuggestedUniqueExternalReference returns a String of
        ''' the kind externalReference takes, and ReadMediaIdsByExternalReference looks up by that
        ''' same String.
        ''' </summary>
        Public Function SetMediaItemExternalReference(ByVal mediaId As Integer, ByVal externalReference As String) As Boolean Implements IRemoteEditServer.SetMediaItemExternalReference
            Return MyBase.Channel.SetMediaItemExternalReference(mediaId, externalReference)
        End Function
        
        Public Function SetMediaItemExternalReferenceAsync(ByVal mediaId As Integer, ByVal externalReference As String) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.SetMediaItemExternalReferenceAsync
            ' Task form of SetMediaItemExternalReference.
            Return MyBase.Channel.SetMediaItemExternalReferenceAsync(mediaId, externalReference)
        End Function
        
        ''' <summary>
        ''' Takes a whole MediaItem rather than an id and returns a String.
        ''' </summary>
        Public Function GetMediaItemSuggestedUniqueExternalReference(ByVal item As GaldeLio.MyriadMediaEngineCore5.MediaItem) As String Implements IRemoteEditServer.GetMediaItemSuggestedUniqueExternalReference
            Return MyBase.Channel.GetMediaItemSuggestedUniqueExternalReference(item)
        End Function
        
        Public Function GetMediaItemSuggestedUniqueExternalReferenceAsync(ByVal item As GaldeLio.MyriadMediaEngineCore5.MediaItem) As System.Threading.Tasks.Task(Of String) Implements IRemoteEditServer.GetMediaItemSuggestedUniqueExternalReferenceAsync
            ' Task form of GetMediaItemSuggestedUniqueExternalReference.
            Return MyBase.Channel.GetMediaItemSuggestedUniqueExternalReferenceAsync(item)
        End Function
        
        ''' <summary>
        ''' Connect returns a String from the server, and this class does not keep it. Callers that
        ''' need it must store it themselves.
        ''' </summary>
        Public Function Connect() As String Implements IRemoteEditServer.Connect
            ' The empty parentheses are omitted, so this line calls Connect and returns the
            ' server's String.
            Return MyBase.Channel.Connect
        End Function
        
        Public Function ConnectAsync() As System.Threading.Tasks.Task(Of String) Implements IRemoteEditServer.ConnectAsync
            ' Task form of Connect.
            Return MyBase.Channel.ConnectAsync
        End Function
        
        ''' <summary>
        ''' This method catches nothing, so a transport failure shows as an exception rather than as
        ''' False.
        ''' </summary>
        Public Function Ping() As Boolean Implements IRemoteEditServer.Ping
            Return MyBase.Channel.Ping
        End Function
        
        Public Function PingAsync() As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.PingAsync
            ' Task form of Ping. An unreachable server ends in an exception, not in a False
            ' result.
            Return MyBase.Channel.PingAsync
        End Function
        
        ''' <summary>
        ''' Returns MyriadRemote5.Core.ApplicationVersion, read from the server on each call.
        ''' </summary>
        Public Function ApplicationGetVersion() As GaldeLio.MyriadRemote5.Core.ApplicationVersion Implements IRemoteEditServer.ApplicationGetVersion
            Return MyBase.Channel.ApplicationGetVersion
        End Function
        
        Public Function ApplicationGetVersionAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadRemote5.Core.ApplicationVersion) Implements IRemoteEditServer.ApplicationGetVersionAsync
            ' Task form of ApplicationGetVersion.
            Return MyBase.Channel.ApplicationGetVersionAsync
        End Function
        
        ''' <summary>
        ''' ReportClientVersion returns nothing, and its whole effect lies with the server.
        ''' </summary>
        Public Sub ReportClientVersion(ByVal clientSoftware As String, ByVal clientSoftwareVersion As String) Implements IRemoteEditServer.ReportClientVersion
            ' Both Strings are forwarded in order, clientSoftware before clientSoftwareVersion,
            ' and they are easy to swap.
            MyBase.Channel.ReportClientVersion(clientSoftware, clientSoftwareVersion)
        End Sub
        
        Public Function ReportClientVersionAsync(ByVal clientSoftware As String, ByVal clientSoftwareVersion As String) As System.Threading.Tasks.Task Implements IRemoteEditServer.ReportClientVersionAsync
            ' Task form of ReportClientVersion, returning a non-generic Task.
            Return MyBase.Channel.ReportClientVersionAsync(clientSoftware, clientSoftwareVersion)
        End Function
        
        ''' <summary>
        ''' Disconnect is only a service call. It does not close this client object, whose channel
        ''' stays open until Close or Abort is called on the client.
        ''' </summary>
        Public Sub Disconnect() Implements IRemoteEditServer.Disconnect
            MyBase.Channel.Disconnect
        End Sub
        
        Public Function DisconnectAsync() As System.Threading.Tasks.Task Implements IRemoteEditServer.DisconnectAsync
            ' Task form of Disconnect.
            Return MyBase.Channel.DisconnectAsync
        End Function
        
        ''' <summary>
        ''' Returns RESSettingsServerProperties, a type declared in this namespace. Nothing is
        ''' cached.
        ''' </summary>
        Public Function GetRemoteEditSettings() As GaldeLio.MyriadRemote5.RVT.RESDataClient.RESSettingsServerProperties Implements IRemoteEditServer.GetRemoteEditSettings
            Return MyBase.Channel.GetRemoteEditSettings
        End Function
        
        Public Function GetRemoteEditSettingsAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadRemote5.RVT.RESDataClient.RESSettingsServerProperties) Implements IRemoteEditServer.GetRemoteEditSettingsAsync
            ' Task form of GetRemoteEditSettings.
            Return MyBase.Channel.GetRemoteEditSettingsAsync
        End Function
        
        ''' <summary>
        ''' Returns List(Of DatabaseDescription). OpenDatabase takes a String dbName, and this class
        ''' does not map one to the other.
        ''' </summary>
        Public Function GetDatabases() As System.Collections.Generic.List(Of GaldeLio.Common5.DatabaseDescription) Implements IRemoteEditServer.GetDatabases
            Return MyBase.Channel.GetDatabases
        End Function
        
        Public Function GetDatabasesAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.Common5.DatabaseDescription)) Implements IRemoteEditServer.GetDatabasesAsync
            ' Task form of GetDatabases.
            Return MyBase.Channel.GetDatabasesAsync
        End Function
        
        ''' <summary>
        ''' The Boolean comes from the server. Neither dbName nor the result is stored here, so
        ''' which database is open is known only on the server.
        ''' </summary>
        Public Function OpenDatabase(ByVal dbName As String) As Boolean Implements IRemoteEditServer.OpenDatabase
            ' dbName is forwarded as given, Nothing included.
            Return MyBase.Channel.OpenDatabase(dbName)
        End Function
        
        Public Function OpenDatabaseAsync(ByVal dbName As String) As System.Threading.Tasks.Task(Of Boolean) Implements IRemoteEditServer.OpenDatabaseAsync
            ' Task form of OpenDatabase.
            Return MyBase.Channel.OpenDatabaseAsync(dbName)
        End Function
        
        ''' <summary>
        ''' stationId is the Integer key also used by OpenStation, ReadStationEnablerCode,
        ''' ReadStationLogoImage and several attribute reads.
        ''' </summary>
        Public Function GetStationSettings(ByVal stationId As Integer) As GaldeLio.MyriadDatabaseCore5.StationSettings Implements IRemoteEditServer.GetStationSettings
            Return MyBase.Channel.GetStationSettings(stationId)
        End Function
        
        Public Function GetStationSettingsAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.StationSettings) Implements IRemoteEditServer.GetStationSettingsAsync
            ' Task form of GetStationSettings.
            Return MyBase.Channel.GetStationSettingsAsync(stationId)
        End Function
        
        ''' <summary>
        ''' Returns a Stations.StationEnablerCodeInfo for the Integer stationId.
        ''' </summary>
        Public Function ReadStationEnablerCode(ByVal stationId As Integer) As GaldeLio.MyriadDatabaseCore5.Stations.StationEnablerCodeInfo Implements IRemoteEditServer.ReadStationEnablerCode
            Return MyBase.Channel.ReadStationEnablerCode(stationId)
        End Function
        
        Public Function ReadStationEnablerCodeAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.Stations.StationEnablerCodeInfo) Implements IRemoteEditServer.ReadStationEnablerCodeAsync
            ' Task form of ReadStationEnablerCode.
            Return MyBase.Channel.ReadStationEnablerCodeAsync(stationId)
        End Function
        
        ''' <summary>
        ''' CloseDatabase only forwards the call. No local state records which database is open.
        ''' </summary>
        Public Sub CloseDatabase() Implements IRemoteEditServer.CloseDatabase
            MyBase.Channel.CloseDatabase
        End Sub
        
        Public Function CloseDatabaseAsync() As System.Threading.Tasks.Task Implements IRemoteEditServer.CloseDatabaseAsync
            Return MyBase.Channel.CloseDatabaseAsync
        End Function
        
        ''' <summary>
        ''' Sends a StationInfo.StationTypeEnum and returns List(Of StationInfo). GetStationSettings
        ''' and OpenStation take an Integer id instead.
        ''' </summary>
        Public Function GetStations(ByVal stationType As GaldeLio.MyriadDatabaseCore5.StationInfo.StationTypeEnum) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.StationInfo) Implements IRemoteEditServer.GetStations
            Return MyBase.Channel.GetStations(stationType)
        End Function
        
        Public Function GetStationsAsync(ByVal stationType As GaldeLio.MyriadDatabaseCore5.StationInfo.StationTypeEnum) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.StationInfo)) Implements IRemoteEditServer.GetStationsAsync
            ' Task form of GetStations.
            Return MyBase.Channel.GetStationsAsync(stationType)
        End Function
        
        ''' <summary>
        ''' The DatabaseSettings returned here are not cached by this class, so callers needing them
        ''' later must keep the returned object.
        ''' </summary>
        Public Function OpenStation(ByVal stationId As Integer) As GaldeLio.MyriadDatabaseCore5.DatabaseSettings Implements IRemoteEditServer.OpenStation
            ' The result is DatabaseSettings, a different type from the StationSettings that
            ' GetStationSettings returns for the same kind of id.
            Return MyBase.Channel.OpenStation(stationId)
        End Function
        
        Public Function OpenStationAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.DatabaseSettings) Implements IRemoteEditServer.OpenStationAsync
            ' Task form of OpenStation.
            Return MyBase.Channel.OpenStationAsync(stationId)
        End Function
        
        ''' <summary>
        ''' CloseStation only forwards the call. No local record of an open station exists here.
        ''' </summary>
        Public Sub CloseStation() Implements IRemoteEditServer.CloseStation
            MyBase.Channel.CloseStation
        End Sub
        
        Public Function CloseStationAsync() As System.Threading.Tasks.Task Implements IRemoteEditServer.CloseStationAsync
            ' Task form of CloseStation.
            Return MyBase.Channel.CloseStationAsync
        End Function
        
        ''' <summary>
        ''' Returns a MyriadUser read from the server on each call.
        ''' </summary>
        Public Function GetCurrentMyriadUser() As GaldeLio.MyriadDatabaseCore5.MyriadUser Implements IRemoteEditServer.GetCurrentMyriadUser
            Return MyBase.Channel.GetCurrentMyriadUser
        End Function
        
        Public Function GetCurrentMyriadUserAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.MyriadUser) Implements IRemoteEditServer.GetCurrentMyriadUserAsync
            ' Task form of GetCurrentMyriadUser.
            Return MyBase.Channel.GetCurrentMyriadUserAsync
        End Function
        
        ''' <summary>
        ''' The returned Date comes from the server as is; no conversion to local time is done here.
        ''' </summary>
        Public Function ReadMediaLocationLastModifiedUtc(ByVal mediaId As Integer) As Date Implements IRemoteEditServer.ReadMediaLocationLastModifiedUtc
            ' Date is a value type, so there is no Nothing result. Its Kind is whatever
            ' deserialization produced.
            Return MyBase.Channel.ReadMediaLocationLastModifiedUtc(mediaId)
        End Function
        
        Public Function ReadMediaLocationLastModifiedUtcAsync(ByVal mediaId As Integer) As System.Threading.Tasks.Task(Of Date) Implements IRemoteEditServer.ReadMediaLocationLastModifiedUtcAsync
            ' Task form, returning Task(Of Date).
            Return MyBase.Channel.ReadMediaLocationLastModifiedUtcAsync(mediaId)
        End Function
        
        ''' <summary>
        ''' The whole image comes back as one Byte array in a single message. An image larger than
        ''' the binding's maximum received message size fails the call rather than arriving in part.
        ''' </summary>
        Public Function ReadMediaImage(ByVal mediaId As Integer, ByVal imageType As GaldeLio.MyriadMediaEngineCore5.MediaImage.ImageTypeEnum) As Byte() Implements IRemoteEditServer.ReadMediaImage
            ' Returns Byte() exactly as the reply holds it, with no decoding done here.
            Return MyBase.Channel.ReadMediaImage(mediaId, imageType)
        End Function
        
        Public Function ReadMediaImageAsync(ByVal mediaId As Integer, ByVal imageType As GaldeLio.MyriadMediaEngineCore5.MediaImage.ImageTypeEnum) As System.Threading.Tasks.Task(Of Byte()) Implements IRemoteEditServer.ReadMediaImageAsync
            ' Task form. The whole array is received before the Task completes.
            Return MyBase.Channel.ReadMediaImageAsync(mediaId, imageType)
        End Function
        
        ''' <summary>
        ''' The same message size limit as ReadMediaImage applies to the logo.
        ''' </summary>
        Public Function ReadStationLogoImage(ByVal stationId As Integer) As Byte() Implements IRemoteEditServer.ReadStationLogoImage
            ' stationId is the same Integer key GetStationSettings takes.
            Return MyBase.Channel.ReadStationLogoImage(stationId)
        End Function
        
        Public Function ReadStationLogoImageAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of Byte()) Implements IRemoteEditServer.ReadStationLogoImageAsync
            ' Task form of ReadStationLogoImage.
            Return MyBase.Channel.ReadStationLogoImageAsync(stationId)
        End Function
        
        ''' <summary>
        ''' An Integer mediaId goes in and a SmartInfo.SmartInfoItem comes out.
        ''' ReadSmartInfoForLogItem gives the same type from a log reference.
        ''' </summary>
        Public Function ReadSmartInfoForMediaItem(ByVal mediaId As Integer) As GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem Implements IRemoteEditServer.ReadSmartInfoForMediaItem
            Return MyBase.Channel.ReadSmartInfoForMediaItem(mediaId)
        End Function
        
        Public Function ReadSmartInfoForMediaItemAsync(ByVal mediaId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem) Implements IRemoteEditServer.ReadSmartInfoForMediaItemAsync
            ' Task form of ReadSmartInfoForMediaItem.
            Return MyBase.Channel.ReadSmartInfoForMediaItemAsync(mediaId)
        End Function
        
        ''' <summary>
        ''' logReference is an Integer here, not a Double as in SetLogItemFlags.
        ''' </summary>
        Public Function ReadSmartInfoForLogItem(ByVal logReference As Integer) As GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem Implements IRemoteEditServer.ReadSmartInfoForLogItem
            Return MyBase.Channel.ReadSmartInfoForLogItem(logReference)
        End Function
        
        Public Function ReadSmartInfoForLogItemAsync(ByVal logReference As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem) Implements IRemoteEditServer.ReadSmartInfoForLogItemAsync
            ' Task form of ReadSmartInfoForLogItem.
            Return MyBase.Channel.ReadSmartInfoForLogItemAsync(logReference)
        End Function
        
        ''' <summary>
        ''' The AttributeTypeInfo listed here is a different type from the
        ''' MyriadDatabaseBase.AttributeType that ReadActiveStationAttributes returns.
        ''' </summary>
        Public Function ReadAttributeTypes() As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.AttributeTypeInfo) Implements IRemoteEditServer.ReadAttributeTypes
            Return MyBase.Channel.ReadAttributeTypes
        End Function
        
        Public Function ReadAttributeTypesAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.AttributeTypeInfo)) Implements IRemoteEditServer.ReadAttributeTypesAsync
            ' Task form of ReadAttributeTypes.
            Return MyBase.Channel.ReadAttributeTypesAsync
        End Function
        
        ''' <summary>
        ''' attributeType and attributeNumber are both Integers, like stationId, so swapping any of
        ''' them compiles. Only itemType differs in type.
        ''' </summary>
        Public Function GetStationAttribute(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal attributeType As Integer, ByVal attributeNumber As Integer) As GaldeLio.MyriadMediaEngineCore5.StationAttribute Implements IRemoteEditServer.GetStationAttribute
            Return MyBase.Channel.GetStationAttribute(stationId, itemType, attributeType, attributeNumber)
        End Function
        
        Public Function GetStationAttributeAsync(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal attributeType As Integer, ByVal attributeNumber As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute) Implements IRemoteEditServer.GetStationAttributeAsync
            ' Task form of GetStationAttribute.
            Return MyBase.Channel.GetStationAttributeAsync(stationId, itemType, attributeType, attributeNumber)
        End Function
        
        ''' <summary>
        ''' Each Nullable argument may be Nothing and is then sent as an absent value. How the
        ''' server treats a missing stationId, itemType or attributeType is not decided in this
        ''' class.
        ''' </summary>
        Public Function ReadStationAttributes(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute) Implements IRemoteEditServer.ReadStationAttributes
            ' Returns List(Of StationAttribute), a list of the type GetStationAttribute returns
            ' singly.
            Return MyBase.Channel.ReadStationAttributes(stationId, itemType, attributeType)
        End Function
        
        Public Function ReadStationAttributesAsync(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute)) Implements IRemoteEditServer.ReadStationAttributesAsync
            ' Task form of ReadStationAttributes.
            Return MyBase.Channel.ReadStationAttributesAsync(stationId, itemType, attributeType)
        End Function
        
        ''' <summary>
        ''' The Sync suffix is part of the operation name, not the calling style. This is a separate
        ''' operation from ReadStationAttributes, and ReadStationAttributesSyncAsync below is its
        ''' task form.
        ''' </summary>
        Public Function ReadStationAttributesSync(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute) Implements IRemoteEditServer.ReadStationAttributesSync
            ' Takes the same Nullable arguments and returns the same result type as
            ' ReadStationAttributes.
            Return MyBase.Channel.ReadStationAttributesSync(stationId, itemType, attributeType)
        End Function
        
        Public Function ReadStationAttributesSyncAsync(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute)) Implements IRemoteEditServer.ReadStationAttributesSyncAsync
            ' Awaiting it yields the same List type as ReadStationAttributesSync.
            Return MyBase.Channel.ReadStationAttributesSyncAsync(stationId, itemType, attributeType)
        End Function
        
        ''' <summary>
        ''' Takes an Integer stationId and returns a list of MyriadDatabaseBase.AttributeType.
        ''' </summary>
        Public Function ReadActiveStationAttributes(ByVal stationId As Integer) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.AttributeType) Implements IRemoteEditServer.ReadActiveStationAttributes
            Return MyBase.Channel.ReadActiveStationAttributes(stationId)
        End Function
        
        Public Function ReadActiveStationAttributesAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.AttributeType)) Implements IRemoteEditServer.ReadActiveStationAttributesAsync
            ' Task form of ReadActiveStationAttributes.
            Return MyBase.Channel.ReadActiveStationAttributesAsync(stationId)
        End Function
        
        ''' <summary>
        ''' Of the five arguments, four are Integers: stationId, parentAttributeType,
        ''' parentAttributeNumber and childAttributeType. Order mistakes among them compile.
        ''' </summary>
        Public Function ReadActiveChildAttributesForParentAttribute(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal parentAttributeType As Integer, ByVal parentAttributeNumber As Integer, ByVal childAttributeType As Integer) As System.Collections.Generic.List(Of Integer) Implements IRemoteEditServer.ReadActiveChildAttributesForParentAttribute
            Return MyBase.Channel.ReadActiveChildAttributesForParentAttribute(stationId, itemType, parentAttributeType, parentAttributeNumber, childAttributeType)
        End Function
        
        Public Function ReadActiveChildAttributesForParentAttributeAsync(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal parentAttributeType As Integer, ByVal parentAttributeNumber As Integer, ByVal childAttributeType As Integer) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of Integer)) Implements IRemoteEditServer.ReadActiveChildAttributesForParentAttributeAsync
            ' Task form of ReadActiveChildAttributesForParentAttribute.
            Return MyBase.Channel.ReadActiveChildAttributesForParentAttributeAsync(stationId, itemType, parentAttributeType, parentAttributeNumber, childAttributeType)
        End Function
        
        ''' <summary>
        ''' Returns a list of LiveReadScriptInfo. ReadLiveReadScript takes a String reference,
        ''' unlike the Integer log references.
        ''' </summary>
        Public Function ReadLiveReadScripts() As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.LiveReadScriptInfo) Implements IRemoteEditServer.ReadLiveReadScripts
            Return MyBase.Channel.ReadLiveReadScripts
        End Function
        
        Public Function ReadLiveReadScriptsAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.LiveReadScriptInfo)) Implements IRemoteEditServer.ReadLiveReadScriptsAsync
            ' Task form of ReadLiveReadScripts.
            Return MyBase.Channel.ReadLiveReadScriptsAsync
        End Function
        
        Public Function ReadLiveReadScript(ByVal reference As String) As String Implements IRemoteEditServer.ReadLiveReadScript
            ' A String goes in and a String comes out. The reference is sent as given, Nothing
            ' included.
            Return MyBase.Channel.ReadLiveReadScript(reference)
        End Function
        
        Public Function ReadLiveReadScriptAsync(ByVal reference As String) As System.Threading.Tasks.Task(Of String) Implements IRemoteEditServer.ReadLiveReadScriptAsync
            ' Task form of ReadLiveReadScript.
            Return MyBase.Channel.ReadLiveReadScriptAsync(reference)
        End Function
    End Class
    
End Namespace
