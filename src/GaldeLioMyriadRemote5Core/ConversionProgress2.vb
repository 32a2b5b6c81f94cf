' Progress and status of one conversion, with a manual-reset event that is set whenever either
' value changes so that WaitForChange can return early. Only Progress and Status are serialized;
' GUID is excluded, and each new instance generates its own.
Imports System.Runtime.Serialization
Imports System.Threading

<DataContract>
Public Class ConversionProgress2
  Private _progress As Integer
  Private _status As ConversionStatusEnum = ConversionStatusEnum.Queued
  Private ReadOnly _changeEvent As New ManualResetEvent(False)
  Private _guid As Guid

  <DataMember>
  Public Property Progress As Integer
    Get
      Return _progress
    End Get
    Set(value As Integer)
      If (value = _progress) Then Exit Property
      _progress = value
      _changeEvent.Set()
    End Set
  End Property

  <DataMember>
  Public Property Status As ConversionStatusEnum
    Get
      Return _status
    End Get
    Set(value As ConversionStatusEnum)
      If (value = _status) Then Exit Property
      _status = value
      _changeEvent.Set()
    End Set
  End Property

  <IgnoreDataMember>
  Public Property GUID As Guid
    Get
      Return _guid
    End Get
    Set(value As Guid)
      _guid = value
    End Set
  End Property

  Public Sub New()
    GUID = Guid.NewGuid()
  End Sub

  ''' <summary>
  ''' Returns on a change or when the timeout expires, and resets the event in both cases so the
  ''' next call waits for a fresh change.
  ''' </summary>
  Friend Sub WaitForChange(timeout As TimeSpan)
    _changeEvent.WaitOne(timeout)
    _changeEvent.Reset()
  End Sub
End Class
