''' <summary>
''' Turns a byte count into readable text by picking the largest 1024-based unit the value reaches,
''' showing more decimals for larger units.
''' </summary>
Public Class ByteFormatter
    Public Const BytesPerKilobyte As Long = 1024L
    Public Const BytesPerMegabyte As Long = 1048576L
    Public Const BytesPerGigabyte As Long = 1073741824L
    Public Const BytesPerTerabyte As Long = 1099511627776L
    Public Const BytesPerPetabyte As Long = 1125899906842624L

    Public Shared Function FormatBytes(ByRef Bytes As Long) As String
        Dim formatted As String
        ' Negative counts also land here, so -5 gives "-5 bytes".
        If Bytes < BytesPerKilobyte Then
            formatted = CStr(Bytes) & " bytes"
        ElseIf Bytes < BytesPerMegabyte Then
            ' For example, 3072 / 1024 = 3, shown as "3 KB".
            formatted = FormatNumber(Bytes / BytesPerKilobyte, 0) & " KB"
        ElseIf Bytes < BytesPerGigabyte Then
            formatted = FormatNumber(Bytes / BytesPerMegabyte, 1) & " MB"
        ElseIf Bytes < BytesPerTerabyte Then
            formatted = FormatNumber(Bytes / BytesPerGigabyte, 2) & " GB"
        ElseIf Bytes < BytesPerPetabyte Then
            formatted = FormatNumber(Bytes / BytesPerTerabyte, 2) & " TB"
        Else
            ' At a petabyte or more no unit is applied; the full count is shown with digit
            ' grouping forced on.
            formatted = FormatNumber(Bytes, 0, TriState.UseDefault, TriState.UseDefault, TriState.True) & " bytes"
        End If
        Return formatted
    End Function
End Class
