' Lists the two channel layouts, mono and stereo, that the service exchanges under the data
' contract name RESSettings.ChannelsEnum.
Option Strict On
Option Explicit On


Namespace RESDataClient
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RESSettings.ChannelsEnum", [Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.MyriadRemote5.Server")>  _
    Public Enum RESSettingsChannelsEnum As Integer
        
        ''' <summary>
        ''' The explicit values 1 and 2 are what travel on the wire, so an unset field, which holds
        ''' 0, matches neither member.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Mono = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Stereo = 2
    End Enum
End Namespace
