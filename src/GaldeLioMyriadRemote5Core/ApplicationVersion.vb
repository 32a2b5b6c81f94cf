' Data contract for three version strings, each serialized under a camel-case name, required on
' read and written even when null; because all share Order 0, they are ordered alphabetically by
' name.
Imports System.Runtime.Serialization

<DataContract>
Public Class ApplicationVersion

  <DataMember(Name:="assemblyVersion", IsRequired:=True, EmitDefaultValue:=True, Order:=0)>
  Public Property AssemblyVersion As String

  <DataMember(Name:="fileVersion", IsRequired:=True, EmitDefaultValue:=True, Order:=0)>
  Public Property FileVersion As String

  <DataMember(Name:="informationVersion", IsRequired:=True, EmitDefaultValue:=True, Order:=0)>
  Public Property InformationVersion As String

End Class
