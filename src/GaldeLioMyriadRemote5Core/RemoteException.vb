' Fault that wraps an exception, uses its message as the reason and logs it on creation.
Imports System.ServiceModel
Imports GaldeLio.Common5

Public Class RemoteException
  Inherits FaultException(Of Exception)

  Public Sub New(ex As Exception)
    MyBase.New(ex, New FaultReason(ex.Message))
    AppendException2(ex)
  End Sub
End Class
