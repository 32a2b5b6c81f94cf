' Wraps a read-only file stream so that every successful read raises ProgressChanged with the
' percentage of the file consumed so far, letting a sender report upload progress while the
' framework pulls the data. Only forward reading is supported: position, seeking, writing and
' SetLength throw. The length is captured once when the file is opened, and disposing closes the
' underlying file.
Imports System.ComponentModel
Imports System.IO

Public Class FileTransferProgressStream
    Inherits Stream
    Implements IDisposable


    Private _FileStream As FileStream

    ''' <summary>
    ''' File size taken at open time; it is both the reported Length and the percentage denominator.
    ''' </summary>
    Private _Length As Long
    ''' <summary>
    ''' Running total of bytes returned by Read so far.
    ''' </summary>
    Private _BytesRead As Long


    Public Sub New(sourceFile As String)
        Dim e_Mode As DebugMode = BRDebug.EnterMethod(sourceFile, DebugMode.Normal)


        _FileStream = New FileStream(sourceFile, FileMode.Open, FileAccess.Read)

        _Length = _FileStream.Length

        BRDebug.ExitMethod()

    End Sub

    Public Overrides ReadOnly Property CanRead As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property CanSeek As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property CanWrite As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Length As Long
        Get
            Return _Length
        End Get
    End Property

    Public Overrides Property Position As Long
        Get
            Throw New NotImplementedException()
        End Get
        Set(value As Long)
            Throw New NotImplementedException()
        End Set
    End Property

    Public Overrides Sub Flush()
    End Sub

    Public Overrides Sub SetLength(value As Long)
        Throw New NotImplementedException()
    End Sub

    Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
        Throw New NotImplementedException()
    End Sub

    Public Overrides Function Seek(offset As Long, origin As SeekOrigin) As Long
        Throw New NotImplementedException()
    End Function

    Public Overrides Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer

        Dim bytesRead As Integer = _FileStream.Read(buffer, offset, count)

        ' The total grows by what was actually read, which can be less than count.
        _BytesRead += bytesRead

        ' No event at end of file, where zero bytes come back, or for an empty file, which also
        ' avoids dividing by zero.
        If bytesRead > 0 AndAlso Length > 0 Then
            ' For a 1000-byte file after reads totalling 250 bytes, 250 / 1000 * 100 gives 25; the
            ' last read gives 100.
            RaiseEvent ProgressChanged(sender:=Me,
                                           e:=New ComponentModel.ProgressChangedEventArgs(
                                                                                      progressPercentage:=CInt((_BytesRead / Length) * 100),
                                                                                      userState:=Nothing
                                                                                      )
                                           )
        End If

        Return bytesRead

    End Function

    Public Event ProgressChanged(sender As Object, e As ProgressChangedEventArgs)

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overrides Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Only managed disposal closes the file, and only on the first call.
                _FileStream?.Dispose()
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region


End Class
