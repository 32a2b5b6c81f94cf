Option Strict On
Option Explicit On


Namespace RESDataClient
    
    ''' <summary>
    ''' Each operation appears twice, in its plain and its Task form, with the same Action and
    ''' ReplyAction, so both reach one server operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="RESDataClient.IRemoteEditServer")>  _
    Public Interface IRemoteEditServer
        
        ''' <summary>
        ''' The server dispatches on the Action string and matches the reply by ReplyAction. If
        ''' either string differs from the service's, the call fails at run time, not at compile
        ''' time. This operation takes an Integer reference and a LogItem.AdditionalInfoEnum and
        ''' returns one LogItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogPreviousItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogPreviousItemResponse")>  _
        Function ReadLogPreviousItem(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As GaldeLio.MyriadDatabaseCore5.LogItem
        
        ''' <summary>
        ''' The Task form sends the same request and completes when the reply arrives. A server
        ''' fault, timeout or dropped connection surfaces as an exception when the Task is awaited.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogPreviousItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogPreviousItemResponse")>  _
        Function ReadLogPreviousItemAsync(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' Sync forms block the calling thread for the whole round trip. If the reply does not come
        ''' within the binding's send timeout, a TimeoutException is raised. From a WPF event
        ''' handler, this stalls the window until the reply or the timeout.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemResponse")>  _
        Function ReadLogItem(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As GaldeLio.MyriadDatabaseCore5.LogItem
        
        ''' <summary>
        ''' The name without its Async suffix must match the sync method, and both must carry the
        ''' same Action. A mismatch stops the contract description from being built, so renaming
        ''' only one side breaks the pair.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemResponse")>  _
        Function ReadLogItemAsync(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' Returns a List of LogItem for the range from startSequence to endSequence.
        ''' additionalWhereSQL travels as an ordinary String beside the two LogItemSequence bounds,
        ''' and nothing in this contract checks its content.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromSequenceResponse")>  _
        Function ReadLogItemsFromSequence(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' Even as a Task, the whole list arrives in one reply. Awaiting frees the calling thread
        ''' but does not hand over items one at a time.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromSequenceResponse")>  _
        Function ReadLogItemsFromSequenceAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem))
        
        ''' <summary>
        ''' Unlike ReadLogItemsFromSequence, the end is given as numberItems counted from
        ''' startSequence, not as a second LogItemSequence. The other three arguments are the same
        ''' and in the same order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromCount", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromCountResponse")>  _
        Function ReadLogItemsFromCount(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal numberItems As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' Keeps the sync form's argument order, because the request message is built in that
        ''' order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromCount", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemsFromCountResponse")>  _
        Function ReadLogItemsFromCountAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal numberItems As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum, ByVal additionalWhereSQL As String, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem))
        
        ''' <summary>
        ''' Mirrors ReadLogPreviousItem with the same arguments and the same LogItem result, but its
        ''' own Action. Swapping the two calls compiles without complaint and only changes which
        ''' server operation runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogNextItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemResponse")>  _
        Function ReadLogNextItem(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As GaldeLio.MyriadDatabaseCore5.LogItem
        
        ''' <summary>
        ''' As with the other pairs, the Task yields the same LogItem the sync form would return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogNextItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemResponse")>  _
        Function ReadLogNextItemAsync(ByVal reference As Integer, ByVal additionalInfo As GaldeLio.MyriadDatabaseCore5.LogItem.AdditionalInfoEnum) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' The hour is given as a plain Integer sequenceBase, not a LogItemSequence. The result is
        ''' one ILog.HourStartItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromSequenceResponse")>  _
        Function ReadLogHourStartItemFromSequence(ByVal sequenceBase As Integer, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem
        
        ''' <summary>
        ''' The call returns at once with a Task, and the HourStartItem is available only after the
        ''' Task completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromSequenceResponse")>  _
        Function ReadLogHourStartItemFromSequenceAsync(ByVal sequenceBase As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem)
        
        ''' <summary>
        ''' Looks up the same kind of item by a Date. A Date with Kind Unspecified carries no offset
        ''' when serialized, so if the two machines are in different zones it names a different
        ''' instant on arrival. Utc and Local values keep their instant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromDate", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromDateResponse")>  _
        Function ReadLogHourStartItemFromDate(ByVal hourDateTime As Date, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem
        
        ''' <summary>
        ''' Awaiting on the WPF UI thread resumes on that thread, so the result can be given to
        ''' controls directly afterwards.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromDate", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemFromDateResponse")>  _
        Function ReadLogHourStartItemFromDateAsync(ByVal hourDateTime As Date, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem)
        
        ''' <summary>
        ''' Both bounds are named as UTC. Passing Date values whose Kind is Utc keeps them from
        ''' being read as another zone's clock time. The result is a List of HourStartItem rather
        ''' than one item.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItems", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemsResponse")>  _
        Function ReadLogHourStartItems(ByVal startHourUtc As Date, ByVal endHourUtc As Date, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem)
        
        ''' <summary>
        ''' Same range as the sync form, delivered in a single reply once the Task completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItems", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogHourStartItemsResponse")>  _
        Function ReadLogHourStartItemsAsync(ByVal startHourUtc As Date, ByVal endHourUtc As Date, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem))
        
        ''' <summary>
        ''' Unlike ReadLogItemsFromSequence, no additionalInfo or where text is sent. The result is
        ''' one ILog.ReadItemsResult rather than a List of LogItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogDisplayItems", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogDisplayItemsResponse")>  _
        Function ReadLogDisplayItems(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.ILog.ReadItemsResult
        
        ''' <summary>
        ''' The ReadItemsResult comes back as one object, so everything in it is read after the Task
        ''' completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogDisplayItems", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogDisplayItemsResponse")>  _
        Function ReadLogDisplayItemsAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal endSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.ReadItemsResult)
        
        ''' <summary>
        ''' The range is given by two Integer sequence bases and a populateMissingSequences Boolean.
        ''' The result is a flat List of LogItem, not the ReadItemsResult that ReadLogDisplayItems
        ''' returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadDisplayItemsForHours", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadDisplayItemsForHoursResponse")>  _
        Function ReadDisplayItemsForHours(ByVal startSequenceBase As Integer, ByVal endSequenceBase As Integer, ByVal populateMissingSequences As Boolean, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' Awaitable version of the hour range read, with the same four arguments in the same
        ''' order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadDisplayItemsForHours", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadDisplayItemsForHoursResponse")>  _
        Function ReadDisplayItemsForHoursAsync(ByVal startSequenceBase As Integer, ByVal endSequenceBase As Integer, ByVal populateMissingSequences As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem))
        
        ''' <summary>
        ''' Turns an Integer reference into its LogItemSequence. Many calls in this contract take a
        ''' LogItemSequence, so this is the route to them for a caller holding only a reference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceResponse")>  _
        Function ReadLogItemSequence(ByVal reference As Integer) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' The Task yields the LogItemSequence once the reply arrives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceResponse")>  _
        Function ReadLogItemSequenceAsync(ByVal reference As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Takes no arguments, like ReadLogLastSequence. Nothing in the call selects a station or
        ''' database, so the call itself cannot pick one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogFirstSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogFirstSequenceResponse")>  _
        Function ReadLogFirstSequence() As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Awaitable version with no arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogFirstSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogFirstSequenceResponse")>  _
        Function ReadLogFirstSequenceAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' One of two routes to a next sequence: this one starts from a LogItemSequence, the one
        ''' below from an Integer reference. Both return a LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromSequenceResponse")>  _
        Function ReadLogNextItemSequenceFromSequence(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Same single LogItemSequence argument as the sync form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromSequenceResponse")>  _
        Function ReadLogNextItemSequenceFromSequenceAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' startReference is an Integer, like the reference in ReadLogItem. A caller that holds
        ''' only a reference can use this without first calling ReadLogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromReferenceResponse")>  _
        Function ReadLogNextItemSequenceFromReference(ByVal startReference As Integer) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' The Task completes with the LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogNextItemSequenceFromReferenceResponse")>  _
        Function ReadLogNextItemSequenceFromReferenceAsync(ByVal startReference As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Same shape as ReadLogFirstSequence: no arguments and a LogItemSequence result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogLastSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogLastSequenceResponse")>  _
        Function ReadLogLastSequence() As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Awaitable version with no arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogLastSequence", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogLastSequenceResponse")>  _
        Function ReadLogLastSequenceAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' offset is a signed Integer, so the signature accepts negative as well as positive
        ''' values. silentMode goes with it, and the result is a LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromOffset", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromOffsetResponse")>  _
        Function ReadLogItemSequenceByOffsetFromOffset(ByVal sequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal offset As Integer, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Same three arguments; the Task completes with the resulting LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromOffset", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromOffsetResponse")>  _
        Function ReadLogItemSequenceByOffsetFromOffsetAsync(ByVal sequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal offset As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Same idea as ByOffsetFromOffset, but the start is split into an Integer sequenceBase and
        ''' sequenceIndex instead of one LogItemSequence. The Actions differ, so these are separate
        ''' server operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromIndex", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromIndexResponse")>  _
        Function ReadLogItemSequenceByOffsetFromIndex(ByVal sequenceBase As Integer, ByVal sequenceIndex As Integer, ByVal offset As Integer, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Four arguments in the same order as the sync form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromIndex", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogItemSequenceByOffsetFromIndexResponse")>  _
        Function ReadLogItemSequenceByOffsetFromIndexAsync(ByVal sequenceBase As Integer, ByVal sequenceIndex As Integer, ByVal offset As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Despite its name, sequenceBase is a LogItemSequence here, while the result is a plain
        ''' Integer. maxOffset and maxHours are two separate Integer arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadNearestItemSequenceBaseByOffset", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadNearestItemSequenceBaseByOffsetResponse")>  _
        Function ReadNearestItemSequenceBaseByOffset(ByVal sequenceBase As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal maxOffset As Integer, ByVal maxHours As Integer) As Integer
        
        ''' <summary>
        ''' The Task yields an Integer, not a LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadNearestItemSequenceBaseByOffset", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadNearestItemSequenceBaseByOffsetResponse")>  _
        Function ReadNearestItemSequenceBaseByOffsetAsync(ByVal sequenceBase As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal maxOffset As Integer, ByVal maxHours As Integer) As System.Threading.Tasks.Task(Of Integer)
        
        ''' <summary>
        ''' Takes a Date startTime and returns a LogItemSequence. The Kind rule noted for
        ''' ReadLogHourStartItemFromDate applies to startTime as well.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogFirstItemSequenceAfterTime", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogFirstItemSequenceAfterTimeResponse")>  _
        Function ReadLogFirstItemSequenceAfterTime(ByVal startTime As Date) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Awaitable version with the single Date argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLogFirstItemSequenceAfterTime", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLogFirstItemSequenceAfterTimeResponse")>  _
        Function ReadLogFirstItemSequenceAfterTimeAsync(ByVal startTime As Date) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Sends a whole List of LogItem with hourDateTime in one request, so the list's size
        ''' counts against the receiving side's maximum message size, and a request over that size
        ''' is rejected as a whole. updateTiming, addToHistory and silentMode are independent
        ''' Booleans. actionLogNotes is free text, and only a Boolean comes back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/AddLogHour", ReplyAction:="http://tempuri.org/IRemoteEditServer/AddLogHourResponse")>  _
        Function AddLogHour(ByVal hourDateTime As Date, ByVal logItems As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem), ByVal updateTiming As Boolean, ByVal actionLogNotes As String, ByVal addToHistory As Boolean, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' The Task completes with the same Boolean as the sync form, after the server has replied.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/AddLogHour", ReplyAction:="http://tempuri.org/IRemoteEditServer/AddLogHourResponse")>  _
        Function AddLogHourAsync(ByVal hourDateTime As Date, ByVal logItems As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.LogItem), ByVal updateTiming As Boolean, ByVal actionLogNotes As String, ByVal addToHistory As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' WriteNewLogItem and WriteLogItem share a signature: a LogItem and silentMode in, a
        ''' Boolean out. Only the Action differs, so the compiler cannot catch one called in place
        ''' of the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/WriteNewLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/WriteNewLogItemResponse")>  _
        Function WriteNewLogItem(ByVal logItem As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Task(Of Boolean) carries the same result as the sync call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/WriteNewLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/WriteNewLogItemResponse")>  _
        Function WriteNewLogItemAsync(ByVal logItem As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Second of the two look-alike write operations, with the same arguments and return type
        ''' as WriteNewLogItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/WriteLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/WriteLogItemResponse")>  _
        Function WriteLogItem(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Awaitable version of WriteLogItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/WriteLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/WriteLogItemResponse")>  _
        Function WriteLogItemAsync(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' GetLogInsertSequenceBefore and GetLogInsertSequenceAfter take the same arguments and
        ''' return a LogItemSequence, so only the Action tells them apart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceBefore", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceBeforeResponse")>  _
        Function GetLogInsertSequenceBefore(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' The Task yields the LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceBefore", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceBeforeResponse")>  _
        Function GetLogInsertSequenceBeforeAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' The only sequence call in this group without silentMode. prevItemSequence comes first in
        ''' the request and postItemSequence second, so swapping them changes what the server
        ''' receives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetLogSequenceBetween", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetLogSequenceBetweenResponse")>  _
        Function GetLogSequenceBetween(ByVal prevItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal postItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Same two LogItemSequence arguments in the same order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetLogSequenceBetween", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetLogSequenceBetweenResponse")>  _
        Function GetLogSequenceBetweenAsync(ByVal prevItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal postItemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Counterpart of GetLogInsertSequenceBefore, with identical arguments and return type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceAfter", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceAfterResponse")>  _
        Function GetLogInsertSequenceAfter(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' Awaitable version with the same two arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceAfter", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetLogInsertSequenceAfterResponse")>  _
        Function GetLogInsertSequenceAfterAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' softDelete and deleteVoiceLink are separate Booleans, so any combination can be sent.
        ''' RestoreLogItem below takes the same Integer reference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/DeleteLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/DeleteLogItemResponse")>  _
        Function DeleteLogItem(ByVal reference As Integer, ByVal softDelete As Boolean, ByVal deleteVoiceLink As Boolean, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' The Task yields the Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/DeleteLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/DeleteLogItemResponse")>  _
        Function DeleteLogItemAsync(ByVal reference As Integer, ByVal softDelete As Boolean, ByVal deleteVoiceLink As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Takes only the Integer reference and silentMode, with none of the delete flags.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/RestoreLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/RestoreLogItemResponse")>  _
        Function RestoreLogItem(ByVal reference As Integer, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Awaitable version of the restore call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/RestoreLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/RestoreLogItemResponse")>  _
        Function RestoreLogItemAsync(ByVal reference As Integer, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' The source is given as an Integer reference and the target position as a
        ''' LogItemSequence. The result is only a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/CopyLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/CopyLogItemResponse")>  _
        Function CopyLogItem(ByVal sourceReference As Integer, ByVal copyToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Same three arguments and Boolean result as the sync copy.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/CopyLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/CopyLogItemResponse")>  _
        Function CopyLogItemAsync(ByVal sourceReference As Integer, ByVal copyToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Both source and target are LogItemSequence values here. The result is a LogItemSequence,
        ''' not CopyLogItem's Boolean, so a caller that needs the outcome in sequence form gets it
        ''' from the return value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/MoveLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/MoveLogItemResponse")>  _
        Function MoveLogItem(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal moveToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As GaldeLio.MyriadDatabaseCore5.LogItemSequence
        
        ''' <summary>
        ''' The Task yields that LogItemSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/MoveLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/MoveLogItemResponse")>  _
        Function MoveLogItemAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal moveToBeforeSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItemSequence)
        
        ''' <summary>
        ''' Sends a MediaItem and gets back a LogItem, a separate deserialized object from the
        ''' MediaItem sent. No silentMode is passed.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetNewLogItemFromMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetNewLogItemFromMediaItemResponse")>  _
        Function GetNewLogItemFromMediaItem(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem) As GaldeLio.MyriadDatabaseCore5.LogItem
        
        ''' <summary>
        ''' Awaitable version; the LogItem is available after the Task completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetNewLogItemFromMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetNewLogItemFromMediaItemResponse")>  _
        Function GetNewLogItemFromMediaItemAsync(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.LogItem)
        
        ''' <summary>
        ''' logReference is a Double here, where the other log calls take an Integer reference.
        ''' Under Option Strict On an Integer widens to Double without a cast, so existing Integer
        ''' references can be passed unchanged.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetLogItemFlags", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetLogItemFlagsResponse")>  _
        Function SetLogItemFlags(ByVal logReference As Double, ByVal itemFlags As GaldeLio.MyriadDatabaseCore5.LogItemFlagsEnum, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Same Double reference as the sync form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetLogItemFlags", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetLogItemFlagsResponse")>  _
        Function SetLogItemFlagsAsync(ByVal logReference As Double, ByVal itemFlags As GaldeLio.MyriadDatabaseCore5.LogItemFlagsEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Sets one item's chain type by its LogItemSequence. SetAllLogItemsInHourChainType below
        ''' takes the same three argument types, with the sequence named startSequence.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetLogItemChainType", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetLogItemChainTypeResponse")>  _
        Function SetLogItemChainType(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' The Task yields the Boolean result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetLogItemChainType", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetLogItemChainTypeResponse")>  _
        Function SetLogItemChainTypeAsync(ByVal itemSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' The hour is named by its Integer sequenceBase and the mode by DbCoreShared.QaeModeEnum.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ChangeLogHourMode", ReplyAction:="http://tempuri.org/IRemoteEditServer/ChangeLogHourModeResponse")>  _
        Function ChangeLogHourMode(ByVal sequenceBase As Integer, ByVal newHourMode As GaldeLio.MyriadDatabaseCore5.DbCoreShared.QaeModeEnum, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Awaitable version with the same three arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ChangeLogHourMode", ReplyAction:="http://tempuri.org/IRemoteEditServer/ChangeLogHourModeResponse")>  _
        Function ChangeLogHourModeAsync(ByVal sequenceBase As Integer, ByVal newHourMode As GaldeLio.MyriadDatabaseCore5.DbCoreShared.QaeModeEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Same three argument types as SetLogItemChainType. Only the Action, and so the server
        ''' operation, differs, so swapping the two calls compiles silently.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetAllLogItemsInHourChainType", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetAllLogItemsInHourChainTypeResponse")>  _
        Function SetAllLogItemsInHourChainType(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' The Task yields the Boolean result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetAllLogItemsInHourChainType", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetAllLogItemsInHourChainTypeResponse")>  _
        Function SetAllLogItemsInHourChainTypeAsync(ByVal startSequence As GaldeLio.MyriadDatabaseCore5.LogItemSequence, ByVal newChainType As GaldeLio.MyriadDatabaseCore5.LogItemChainTypeEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' The LogItem is sent ByVal and only a Boolean returns. Whatever the server fills in does
        ''' not reach the caller's LogItem object through this call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/PopulateAutoHookLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/PopulateAutoHookLogItemResponse")>  _
        Function PopulateAutoHookLogItem(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As Boolean
        
        ''' <summary>
        ''' Same as the sync form: the Task carries only the Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/PopulateAutoHookLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/PopulateAutoHookLogItemResponse")>  _
        Function PopulateAutoHookLogItemAsync(ByVal item As GaldeLio.MyriadDatabaseCore5.LogItem, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Declared as a Sub, but IsOneWay is not set, so the caller still waits for the empty
        ''' reply and a server fault still reaches it. firstReference and secondReference are
        ''' Strings, not the Integer references used elsewhere.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/LogActionToLogHistory", ReplyAction:="http://tempuri.org/IRemoteEditServer/LogActionToLogHistoryResponse")>  _
        Sub LogActionToLogHistory(ByVal eventId As GaldeLio.MyriadDatabaseCore5.SecurityLogging.ScheduledLogEventIdsEnum, ByVal firstReference As String, ByVal secondReference As String, ByVal notes As String, ByVal success As GaldeLio.Directory5.EventItem.DirectoryEventStatusEnum)
        
        ''' <summary>
        ''' The non-generic Task completes with no value once the empty reply arrives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/LogActionToLogHistory", ReplyAction:="http://tempuri.org/IRemoteEditServer/LogActionToLogHistoryResponse")>  _
        Function LogActionToLogHistoryAsync(ByVal eventId As GaldeLio.MyriadDatabaseCore5.SecurityLogging.ScheduledLogEventIdsEnum, ByVal firstReference As String, ByVal secondReference As String, ByVal notes As String, ByVal success As GaldeLio.Directory5.EventItem.DirectoryEventStatusEnum) As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Returns an ILog.BulkChangeManager as a deserialized object. Its contents reflect the
        ''' moment of the reply and do not follow later changes on the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetBulkChangeManager", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetBulkChangeManagerResponse")>  _
        Function GetBulkChangeManager() As GaldeLio.MyriadDatabaseCore5.ILog.BulkChangeManager
        
        ''' <summary>
        ''' The Task yields that object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetBulkChangeManager", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetBulkChangeManagerResponse")>  _
        Function GetBulkChangeManagerAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.ILog.BulkChangeManager)
        
        ''' <summary>
        ''' A Boolean taken at reply time, so it may be out of date by the time the caller acts on
        ''' it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/IsBulkChangeActive", ReplyAction:="http://tempuri.org/IRemoteEditServer/IsBulkChangeActiveResponse")>  _
        Function IsBulkChangeActive() As Boolean
        
        ''' <summary>
        ''' Awaitable version of the check.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/IsBulkChangeActive", ReplyAction:="http://tempuri.org/IRemoteEditServer/IsBulkChangeActiveResponse")>  _
        Function IsBulkChangeActiveAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' BeginBulkChange and FinishBulkChange take no arguments, and nothing in this contract
        ''' links one to the other. Any pairing rests on the caller and on state the server keeps
        ''' between calls. A caller that begins should make sure Finish is reached, for example from
        ''' a Finally block.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/BeginBulkChange", ReplyAction:="http://tempuri.org/IRemoteEditServer/BeginBulkChangeResponse")>  _
        Sub BeginBulkChange()
        
        ''' <summary>
        ''' The Task has no value; awaiting it only confirms the reply arrived.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/BeginBulkChange", ReplyAction:="http://tempuri.org/IRemoteEditServer/BeginBulkChangeResponse")>  _
        Function BeginBulkChangeAsync() As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Like BeginBulkChange, a request-reply Sub that returns only after the server has
        ''' answered.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/FinishBulkChange", ReplyAction:="http://tempuri.org/IRemoteEditServer/FinishBulkChangeResponse")>  _
        Sub FinishBulkChange()
        
        ''' <summary>
        ''' Awaitable version with no arguments and no value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/FinishBulkChange", ReplyAction:="http://tempuri.org/IRemoteEditServer/FinishBulkChangeResponse")>  _
        Function FinishBulkChangeAsync() As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Unlike the rest of the contract, this operation takes one UpdateHourStartTimesRequest
        ''' and returns an UpdateHourStartTimesResponse. Its inputs and outputs are members of those
        ''' two types, not parameters here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/UpdateHourStartTimes", ReplyAction:="http://tempuri.org/IRemoteEditServer/UpdateHourStartTimesResponse")>  _
        Function UpdateHourStartTimes(ByVal request As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesRequest) As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesResponse
        
        ''' <summary>
        ''' The Task yields the whole response object, and results are read from its members after
        ''' it completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/UpdateHourStartTimes", ReplyAction:="http://tempuri.org/IRemoteEditServer/UpdateHourStartTimesResponse")>  _
        Function UpdateHourStartTimesAsync(ByVal request As GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesRequest) As System.Threading.Tasks.Task(Of GaldeLio.MyriadRemote5.RVT.RESDataClient.UpdateHourStartTimesResponse)
        
        ''' <summary>
        ''' Only mediaId names the item. additionalInfo, silentMode and useReadCache are sent as
        ''' given, and useReadCache is a request value, separate from any caching done in this
        ''' client.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaItemResponse")>  _
        Function ReadMediaItem(ByVal mediaId As Integer, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean, ByVal useReadCache As Boolean) As GaldeLio.MyriadMediaEngineCore5.MediaItem
        
        ''' <summary>
        ''' Same four arguments in the same order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaItemResponse")>  _
        Function ReadMediaItemAsync(ByVal mediaId As Integer, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean, ByVal useReadCache As Boolean) As System.Threading.Tasks.Task(Of GaldeLio.MyriadMediaEngineCore5.MediaItem)
        
        ''' <summary>
        ''' Takes an id range by its two Integer ends, where ReadMediaItems below takes an explicit
        ''' List of ids. Both return a List of MediaItem in one reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaItemsRange", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaItemsRangeResponse")>  _
        Function ReadMediaItemsRange(ByVal firstMediaId As Integer, ByVal lastMediaId As Integer, ByVal populateMissingSequences As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem)
        
        ''' <summary>
        ''' Awaitable version of the range read; the list arrives whole.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaItemsRange", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaItemsRangeResponse")>  _
        Function ReadMediaItemsRangeAsync(ByVal firstMediaId As Integer, ByVal lastMediaId As Integer, ByVal populateMissingSequences As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem))
        
        ''' <summary>
        ''' The id list is serialized into the request, so a longer list makes a larger message. The
        ''' flag here is named populateMissingItems, unlike the range call's
        ''' populateMissingSequences.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaItems", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaItemsResponse")>  _
        Function ReadMediaItems(ByVal mediaIds As System.Collections.Generic.List(Of Integer), ByVal populateMissingItems As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem)
        
        ''' <summary>
        ''' Same arguments, including the List of ids.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaItems", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaItemsResponse")>  _
        Function ReadMediaItemsAsync(ByVal mediaIds As System.Collections.Generic.List(Of Integer), ByVal populateMissingItems As Boolean, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.MediaItem))
        
        ''' <summary>
        ''' formatType uses AudioFormatFormatTypeEnum, defined at the end of this file. Only its
        ''' four marked members can be serialized, so another number cast to that type fails to
        ''' serialize.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetMediaItemFilename", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetMediaItemFilenameResponse")>  _
        Function GetMediaItemFilename(ByVal mediaId As Integer, ByVal formatType As GaldeLio.MyriadRemote5.RVT.RESDataClient.AudioFormatFormatTypeEnum) As String
        
        ''' <summary>
        ''' The Task yields the file name String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetMediaItemFilename", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetMediaItemFilenameResponse")>  _
        Function GetMediaItemFilenameAsync(ByVal mediaId As Integer, ByVal formatType As GaldeLio.MyriadRemote5.RVT.RESDataClient.AudioFormatFormatTypeEnum) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Returns a single Integer id. isSweeper and useReservationSystem are independent
        ''' Booleans, so the caller sets each one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/FindFirstAvailableMediaIdByItemType", ReplyAction:="http://tempuri.org/IRemoteEditServer/FindFirstAvailableMediaIdByItemTypeResponse")>  _
        Function FindFirstAvailableMediaIdByItemType(ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MyriadItemTypes, ByVal isSweeper As Boolean, ByVal useReservationSystem As Boolean, ByVal silentMode As Boolean) As Integer
        
        ''' <summary>
        ''' The Task yields the Integer id.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/FindFirstAvailableMediaIdByItemType", ReplyAction:="http://tempuri.org/IRemoteEditServer/FindFirstAvailableMediaIdByItemTypeResponse")>  _
        Function FindFirstAvailableMediaIdByItemTypeAsync(ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MyriadItemTypes, ByVal isSweeper As Boolean, ByVal useReservationSystem As Boolean, ByVal silentMode As Boolean) As System.Threading.Tasks.Task(Of Integer)
        
        ''' <summary>
        ''' DeleteMediaItem below takes the same MyriadMedia.WriteMediaItemFlags type.
        ''' additionalInfo is the MediaItem.AdditionalInfoEnum that the media reads also take.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/WriteMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/WriteMediaItemResponse")>  _
        Function WriteMediaItem(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As Boolean
        
        ''' <summary>
        ''' The Task yields the Boolean result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/WriteMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/WriteMediaItemResponse")>  _
        Function WriteMediaItemAsync(ByVal mediaItem As GaldeLio.MyriadMediaEngineCore5.MediaItem, ByVal additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' progress is a ProgressClass sent ByVal inside the request. Only a Boolean comes back, so
        ''' changes the server makes to it are not returned through this call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/DeleteMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/DeleteMediaItemResponse")>  _
        Function DeleteMediaItem(ByVal mediaId As Integer, ByVal progress As GaldeLio.Common5.ProgressClass, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As Boolean
        
        ''' <summary>
        ''' Same three arguments; the Task carries only the Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/DeleteMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/DeleteMediaItemResponse")>  _
        Function DeleteMediaItemAsync(ByVal mediaId As Integer, ByVal progress As GaldeLio.Common5.ProgressClass, ByVal flags As GaldeLio.MyriadDatabaseCore5.MyriadMedia.WriteMediaItemFlags) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Returns the MediaRange for the given mediaId as one object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaRangeForId", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaRangeForIdResponse")>  _
        Function ReadMediaRangeForId(ByVal mediaId As Integer) As GaldeLio.MyriadDatabaseCore5.MediaRange
        
        ''' <summary>
        ''' The Task yields that MediaRange.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaRangeForId", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaRangeForIdResponse")>  _
        Function ReadMediaRangeForIdAsync(ByVal mediaId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.MediaRange)
        
        ''' <summary>
        ''' All criteria travel in one SearchMediaParams object and all results in one
        ''' IMedia.SearchMediaResults. Criteria or result fields can change inside those types
        ''' without this signature changing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SearchMedia", ReplyAction:="http://tempuri.org/IRemoteEditServer/SearchMediaResponse")>  _
        Function SearchMedia(ByVal params As GaldeLio.MyriadDatabaseCore5.SearchMediaParams) As GaldeLio.MyriadDatabaseCore5.IMedia.SearchMediaResults
        
        ''' <summary>
        ''' Awaitable search; the results object arrives whole after the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SearchMedia", ReplyAction:="http://tempuri.org/IRemoteEditServer/SearchMediaResponse")>  _
        Function SearchMediaAsync(ByVal params As GaldeLio.MyriadDatabaseCore5.SearchMediaParams) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.IMedia.SearchMediaResults)
        
        ''' <summary>
        ''' ignoreMediaId is Nullable(Of Integer), so passing Nothing sends no id at all, which
        ''' differs from sending 0. The result is a List, so zero, one or several ids can come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaIdsByExternalReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaIdsByExternalReferenceResponse")>  _
        Function ReadMediaIdsByExternalReference(ByVal externalReference As String, ByVal ignoreMediaId As System.Nullable(Of Integer)) As System.Collections.Generic.List(Of Integer)
        
        ''' <summary>
        ''' Same nullable second argument as the sync form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaIdsByExternalReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaIdsByExternalReferenceResponse")>  _
        Function ReadMediaIdsByExternalReferenceAsync(ByVal externalReference As String, ByVal ignoreMediaId As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of Integer))
        
        ''' <summary>
        ''' Sets the reference by Integer id and String, with no silentMode, and returns a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetMediaItemExternalReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetMediaItemExternalReferenceResponse")>  _
        Function SetMediaItemExternalReference(ByVal mediaId As Integer, ByVal externalReference As String) As Boolean
        
        ''' <summary>
        ''' The Task yields the Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/SetMediaItemExternalReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/SetMediaItemExternalReferenceResponse")>  _
        Function SetMediaItemExternalReferenceAsync(ByVal mediaId As Integer, ByVal externalReference As String) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Takes the whole MediaItem, not just its id, and returns a String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetMediaItemSuggestedUniqueExternalReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetMediaItemSuggestedUniqueExternalReferenceResponse")>  _
        Function GetMediaItemSuggestedUniqueExternalReference(ByVal item As GaldeLio.MyriadMediaEngineCore5.MediaItem) As String
        
        ''' <summary>
        ''' The Task yields that String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetMediaItemSuggestedUniqueExternalReference", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetMediaItemSuggestedUniqueExternalReferenceResponse")>  _
        Function GetMediaItemSuggestedUniqueExternalReferenceAsync(ByVal item As GaldeLio.MyriadMediaEngineCore5.MediaItem) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Connect takes nothing and returns a String. Disconnect below is a Sub with no arguments,
        ''' so that String is never passed back to it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/Connect", ReplyAction:="http://tempuri.org/IRemoteEditServer/ConnectResponse")>  _
        Function Connect() As String
        
        ''' <summary>
        ''' The Task yields the String from Connect.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/Connect", ReplyAction:="http://tempuri.org/IRemoteEditServer/ConnectResponse")>  _
        Function ConnectAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Returns a Boolean, where the hub's Ping in IConnectionSr returns a VoidResult. The two
        ''' belong to separate contracts.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/Ping", ReplyAction:="http://tempuri.org/IRemoteEditServer/PingResponse")>  _
        Function Ping() As Boolean
        
        ''' <summary>
        ''' The Task yields that Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/Ping", ReplyAction:="http://tempuri.org/IRemoteEditServer/PingResponse")>  _
        Function PingAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' ApplicationVersion comes from the Core namespace, the same type the hub's
        ''' ApplicationGetVersion wraps in an ObjectResult.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ApplicationGetVersion", ReplyAction:="http://tempuri.org/IRemoteEditServer/ApplicationGetVersionResponse")>  _
        Function ApplicationGetVersion() As GaldeLio.MyriadRemote5.Core.ApplicationVersion
        
        ''' <summary>
        ''' Awaitable version; the ApplicationVersion arrives unwrapped.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ApplicationGetVersion", ReplyAction:="http://tempuri.org/IRemoteEditServer/ApplicationGetVersionResponse")>  _
        Function ApplicationGetVersionAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadRemote5.Core.ApplicationVersion)
        
        ''' <summary>
        ''' Only the two-String form exists here. Operation names within one contract must be
        ''' unique, so adding a three-argument overload would need its own Name and Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReportClientVersion", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReportClientVersionResponse")>  _
        Sub ReportClientVersion(ByVal clientSoftware As String, ByVal clientSoftwareVersion As String)
        
        ''' <summary>
        ''' The non-generic Task completes once the empty reply arrives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReportClientVersion", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReportClientVersionResponse")>  _
        Function ReportClientVersionAsync(ByVal clientSoftware As String, ByVal clientSoftwareVersion As String) As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' A request-reply Sub like the others, so it returns only after the server has replied.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/Disconnect", ReplyAction:="http://tempuri.org/IRemoteEditServer/DisconnectResponse")>  _
        Sub Disconnect()
        
        ''' <summary>
        ''' Awaitable version with no arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/Disconnect", ReplyAction:="http://tempuri.org/IRemoteEditServer/DisconnectResponse")>  _
        Function DisconnectAsync() As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Returns RESSettingsServerProperties, a type from this RESDataClient namespace rather
        ''' than from the shared libraries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetRemoteEditSettings", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetRemoteEditSettingsResponse")>  _
        Function GetRemoteEditSettings() As GaldeLio.MyriadRemote5.RVT.RESDataClient.RESSettingsServerProperties
        
        ''' <summary>
        ''' The Task yields the settings object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetRemoteEditSettings", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetRemoteEditSettingsResponse")>  _
        Function GetRemoteEditSettingsAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadRemote5.RVT.RESDataClient.RESSettingsServerProperties)
        
        ''' <summary>
        ''' Returns a List of DatabaseDescription. OpenDatabase below takes a database by its String
        ''' name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetDatabases", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetDatabasesResponse")>  _
        Function GetDatabases() As System.Collections.Generic.List(Of GaldeLio.Common5.DatabaseDescription)
        
        ''' <summary>
        ''' The Task yields the whole list in one reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetDatabases", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetDatabasesResponse")>  _
        Function GetDatabasesAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.Common5.DatabaseDescription))
        
        ''' <summary>
        ''' The Boolean is the only sign of success. The log and media calls carry no database name,
        ''' so they cannot choose a database themselves.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/OpenDatabase", ReplyAction:="http://tempuri.org/IRemoteEditServer/OpenDatabaseResponse")>  _
        Function OpenDatabase(ByVal dbName As String) As Boolean
        
        ''' <summary>
        ''' Same String argument; the Task yields the Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/OpenDatabase", ReplyAction:="http://tempuri.org/IRemoteEditServer/OpenDatabaseResponse")>  _
        Function OpenDatabaseAsync(ByVal dbName As String) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Returns StationSettings directly, with no result wrapper, for an Integer stationId.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetStationSettings", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetStationSettingsResponse")>  _
        Function GetStationSettings(ByVal stationId As Integer) As GaldeLio.MyriadDatabaseCore5.StationSettings
        
        ''' <summary>
        ''' The Task yields the StationSettings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetStationSettings", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetStationSettingsResponse")>  _
        Function GetStationSettingsAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.StationSettings)
        
        ''' <summary>
        ''' Takes the same Integer stationId as GetStationSettings and returns a
        ''' Stations.StationEnablerCodeInfo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationEnablerCode", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationEnablerCodeResponse")>  _
        Function ReadStationEnablerCode(ByVal stationId As Integer) As GaldeLio.MyriadDatabaseCore5.Stations.StationEnablerCodeInfo
        
        ''' <summary>
        ''' The Task yields that object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationEnablerCode", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationEnablerCodeResponse")>  _
        Function ReadStationEnablerCodeAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.Stations.StationEnablerCodeInfo)
        
        ''' <summary>
        ''' Takes no arguments, so the call does not name the database it closes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/CloseDatabase", ReplyAction:="http://tempuri.org/IRemoteEditServer/CloseDatabaseResponse")>  _
        Sub CloseDatabase()
        
        ''' <summary>
        ''' Awaitable version; no value comes back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/CloseDatabase", ReplyAction:="http://tempuri.org/IRemoteEditServer/CloseDatabaseResponse")>  _
        Function CloseDatabaseAsync() As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Filters by StationInfo.StationTypeEnum and returns a List of StationInfo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetStations", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetStationsResponse")>  _
        Function GetStations(ByVal stationType As GaldeLio.MyriadDatabaseCore5.StationInfo.StationTypeEnum) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.StationInfo)
        
        ''' <summary>
        ''' The Task yields the whole station list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetStations", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetStationsResponse")>  _
        Function GetStationsAsync(ByVal stationType As GaldeLio.MyriadDatabaseCore5.StationInfo.StationTypeEnum) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.StationInfo))
        
        ''' <summary>
        ''' Returns DatabaseSettings, not StationSettings, for the Integer stationId.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/OpenStation", ReplyAction:="http://tempuri.org/IRemoteEditServer/OpenStationResponse")>  _
        Function OpenStation(ByVal stationId As Integer) As GaldeLio.MyriadDatabaseCore5.DatabaseSettings
        
        ''' <summary>
        ''' The Task yields the DatabaseSettings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/OpenStation", ReplyAction:="http://tempuri.org/IRemoteEditServer/OpenStationResponse")>  _
        Function OpenStationAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.DatabaseSettings)
        
        ''' <summary>
        ''' Like CloseDatabase, it names nothing, so the call does not say which station it closes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/CloseStation", ReplyAction:="http://tempuri.org/IRemoteEditServer/CloseStationResponse")>  _
        Sub CloseStation()
        
        ''' <summary>
        ''' Awaitable version; no value comes back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/CloseStation", ReplyAction:="http://tempuri.org/IRemoteEditServer/CloseStationResponse")>  _
        Function CloseStationAsync() As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Takes no arguments, so nothing the caller sends selects which user is returned.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetCurrentMyriadUser", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetCurrentMyriadUserResponse")>  _
        Function GetCurrentMyriadUser() As GaldeLio.MyriadDatabaseCore5.MyriadUser
        
        ''' <summary>
        ''' The Task yields the MyriadUser.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetCurrentMyriadUser", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetCurrentMyriadUserResponse")>  _
        Function GetCurrentMyriadUserAsync() As System.Threading.Tasks.Task(Of GaldeLio.MyriadDatabaseCore5.MyriadUser)
        
        ''' <summary>
        ''' Returns a bare Date. Its Kind depends on how it was serialized, so check Kind before
        ''' comparing it with local times.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaLocationLastModifiedUtc", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaLocationLastModifiedUtcResponse")>  _
        Function ReadMediaLocationLastModifiedUtc(ByVal mediaId As Integer) As Date
        
        ''' <summary>
        ''' The Task yields that Date.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaLocationLastModifiedUtc", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaLocationLastModifiedUtcResponse")>  _
        Function ReadMediaLocationLastModifiedUtcAsync(ByVal mediaId As Integer) As System.Threading.Tasks.Task(Of Date)
        
        ''' <summary>
        ''' The image arrives as one Byte array in one reply, so its size counts against the client
        ''' binding's maximum received message size. An image larger than that limit fails the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaImage", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaImageResponse")>  _
        Function ReadMediaImage(ByVal mediaId As Integer, ByVal imageType As GaldeLio.MyriadMediaEngineCore5.MediaImage.ImageTypeEnum) As Byte()
        
        ''' <summary>
        ''' Awaitable version; the array still arrives whole.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadMediaImage", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadMediaImageResponse")>  _
        Function ReadMediaImageAsync(ByVal mediaId As Integer, ByVal imageType As GaldeLio.MyriadMediaEngineCore5.MediaImage.ImageTypeEnum) As System.Threading.Tasks.Task(Of Byte())
        
        ''' <summary>
        ''' The logo comes back as one Byte array, with the same single reply and the same size
        ''' limit as ReadMediaImage.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationLogoImage", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationLogoImageResponse")>  _
        Function ReadStationLogoImage(ByVal stationId As Integer) As Byte()
        
        ''' <summary>
        ''' The Task yields the Byte array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationLogoImage", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationLogoImageResponse")>  _
        Function ReadStationLogoImageAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of Byte())
        
        ''' <summary>
        ''' Returns a SmartInfo.SmartInfoItem for a media id. The next call returns the same type
        ''' from a log reference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForMediaItemResponse")>  _
        Function ReadSmartInfoForMediaItem(ByVal mediaId As Integer) As GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem
        
        ''' <summary>
        ''' The Task yields the SmartInfoItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForMediaItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForMediaItemResponse")>  _
        Function ReadSmartInfoForMediaItemAsync(ByVal mediaId As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem)
        
        ''' <summary>
        ''' logReference is an Integer here, unlike the Double taken by SetLogItemFlags.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForLogItemResponse")>  _
        Function ReadSmartInfoForLogItem(ByVal logReference As Integer) As GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem
        
        ''' <summary>
        ''' Same Integer argument; the Task yields the SmartInfoItem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForLogItem", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadSmartInfoForLogItemResponse")>  _
        Function ReadSmartInfoForLogItemAsync(ByVal logReference As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadPlayoutCore5.SmartInfo.SmartInfoItem)
        
        ''' <summary>
        ''' Takes no arguments and returns a List of AttributeTypeInfo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadAttributeTypes", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadAttributeTypesResponse")>  _
        Function ReadAttributeTypes() As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.AttributeTypeInfo)
        
        ''' <summary>
        ''' The Task yields the whole list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadAttributeTypes", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadAttributeTypesResponse")>  _
        Function ReadAttributeTypesAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.AttributeTypeInfo))
        
        ''' <summary>
        ''' Four arguments identify one StationAttribute. attributeNumber is the only one that
        ''' ReadStationAttributes does not also take.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetStationAttribute", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetStationAttributeResponse")>  _
        Function GetStationAttribute(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal attributeType As Integer, ByVal attributeNumber As Integer) As GaldeLio.MyriadMediaEngineCore5.StationAttribute
        
        ''' <summary>
        ''' Same four arguments; the Task yields the attribute.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/GetStationAttribute", ReplyAction:="http://tempuri.org/IRemoteEditServer/GetStationAttributeResponse")>  _
        Function GetStationAttributeAsync(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal attributeType As Integer, ByVal attributeNumber As Integer) As System.Threading.Tasks.Task(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute)
        
        ''' <summary>
        ''' All three filters are Nullable, so each can be sent as Nothing and carries no value in
        ''' the request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationAttributes", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationAttributesResponse")>  _
        Function ReadStationAttributes(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute)
        
        ''' <summary>
        ''' Same nullable filters as the sync form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationAttributes", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationAttributesResponse")>  _
        Function ReadStationAttributesAsync(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute))
        
        ''' <summary>
        ''' A separate server operation from ReadStationAttributes, with its own Action but the same
        ''' arguments and return type. Its Async form below wraps this Sync operation, not
        ''' ReadStationAttributes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationAttributesSync", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationAttributesSyncResponse")>  _
        Function ReadStationAttributesSync(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute)
        
        ''' <summary>
        ''' The name ends in both Sync and Async. The Async suffix pairs it with
        ''' ReadStationAttributesSync, so it reaches that action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadStationAttributesSync", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadStationAttributesSyncResponse")>  _
        Function ReadStationAttributesSyncAsync(ByVal stationId As System.Nullable(Of Integer), ByVal itemType As System.Nullable(Of GaldeLio.MyriadMediaEngineCore5.MediaItemTypes), ByVal attributeType As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadMediaEngineCore5.StationAttribute))
        
        ''' <summary>
        ''' stationId is a plain Integer here. Under Option Strict On, a Nullable id cannot be
        ''' passed directly and must be given a value first. The result is a List of
        ''' MyriadDatabaseBase.AttributeType.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadActiveStationAttributes", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadActiveStationAttributesResponse")>  _
        Function ReadActiveStationAttributes(ByVal stationId As Integer) As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.AttributeType)
        
        ''' <summary>
        ''' Same Integer argument; the Task yields the list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadActiveStationAttributes", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadActiveStationAttributesResponse")>  _
        Function ReadActiveStationAttributesAsync(ByVal stationId As Integer) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.AttributeType))
        
        ''' <summary>
        ''' Takes a station id, an item type, a parent type and number, and a child type. The result
        ''' is a bare List of Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadActiveChildAttributesForParentAttribute", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadActiveChildAttributesForParentAttributeResponse")>  _
        Function ReadActiveChildAttributesForParentAttribute(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal parentAttributeType As Integer, ByVal parentAttributeNumber As Integer, ByVal childAttributeType As Integer) As System.Collections.Generic.List(Of Integer)
        
        ''' <summary>
        ''' Same five arguments in the same order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadActiveChildAttributesForParentAttribute", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadActiveChildAttributesForParentAttributeResponse")>  _
        Function ReadActiveChildAttributesForParentAttributeAsync(ByVal stationId As Integer, ByVal itemType As GaldeLio.MyriadMediaEngineCore5.MediaItemTypes, ByVal parentAttributeType As Integer, ByVal parentAttributeNumber As Integer, ByVal childAttributeType As Integer) As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of Integer))
        
        ''' <summary>
        ''' Returns a List of LiveReadScriptInfo. ReadLiveReadScript below takes a String reference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScripts", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScriptsResponse")>  _
        Function ReadLiveReadScripts() As System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.LiveReadScriptInfo)
        
        ''' <summary>
        ''' The Task yields the whole list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScripts", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScriptsResponse")>  _
        Function ReadLiveReadScriptsAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.List(Of GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase.LiveReadScriptInfo))
        
        ''' <summary>
        ''' Returns the script as one String in one reply, so its length counts against the message
        ''' size limit, as with the image calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScript", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScriptResponse")>  _
        Function ReadLiveReadScript(ByVal reference As String) As String
        
        ''' <summary>
        ''' The Task yields the script String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScript", ReplyAction:="http://tempuri.org/IRemoteEditServer/ReadLiveReadScriptResponse")>  _
        Function ReadLiveReadScriptAsync(ByVal reference As String) As System.Threading.Tasks.Task(Of String)
    End Interface
    
    ''' <summary>
    ''' The data contract Name differs from the VB name, so the serializer matches this enum by that
    ''' contract name and namespace. Renaming the VB enum leaves the wire form alone, but changing
    ''' Name or Namespace breaks the match with the other side.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AudioFormat.FormatTypeEnum", [Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.Multimedia5")>  _
    Public Enum AudioFormatFormatTypeEnum As Integer
        
        ''' <summary>
        ''' With EnumMember, each value travels as its member name, not its number, so both sides
        ''' must agree on names. A value with no marked member, such as 3, cannot be serialized.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Pcm = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Mp3 = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Opus = 2
        
        ''' <summary>
        ''' All has the value 255, far from the others, but it is serialized by name like them. The
        ''' Integer value matters only inside each process.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        All = 255
    End Enum
End Namespace
