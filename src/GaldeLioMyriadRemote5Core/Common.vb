' Shared enumerations used by the remote core: date and time layouts, file-part selectors,
' string-check categories and a conversion status that can be serialized as a data contract.
Imports GaldeLio.Common5.Extensions.OtherExtensions

Public Enum DateFormatEnum
    dfYYYYMMDD
    dfYYYYMMDDHHMMSS
    dfYYYYMMDDHHMMSSFFF
    dfHHMMSS
    dfYYYYMMDDHHMM
    dfHHMM
End Enum

''' <summary> RetrieveFile types </summary>
<Flags>
Public Enum FilePartFlags
    ''' <summary>
    ''' None is 1, not 0, so every member, None included, is its own bit that can be combined with
    ''' Or and tested with HasFlag.
    ''' </summary>
    None = 1
    Start = 2
    [End] = 4
    Full = 8
End Enum

Public Enum CheckStringTypeEnum
    Numbers = 1
    AlphaNumeric = 2
    UCaseAlphabet = 3
    AlphabetAndSpace = 4
    NumbersAndSpace = 5
End Enum

<Runtime.Serialization.DataContract>
Public Enum ConversionStatusEnum
    <Runtime.Serialization.EnumMember> Queued
    <Runtime.Serialization.EnumMember> Working
    <Runtime.Serialization.EnumMember> Failed
    <Runtime.Serialization.EnumMember> Completed
End Enum
