' Reflection helpers that read per-constant attributes from enum fields: a Description caption, an
' EnumOrderAttribute position and an EnumValueTypeAttribute type. Each helper finds the field by
' the constant's ToString name. Values that are not a single named constant, such as combined
' flags or undefined numbers, find no field and fall to each helper's default. EnumComboItem wraps
' one constant with its caption and order and sorts by that order.
Option Explicit On
Option Strict On
Option Infer Off

Imports System
Imports System.ComponentModel
Imports System.Linq
Imports System.Reflection


Public Module EnumFunctions

  ' The EnumValueTypeAttribute was added to enhance the Configure dialogs.
  ' It allows a specific type to be defined with each enum to caption, and
  ' thus supports 5 main functions used externally. The TEXT caption, ORDER and
  ' value TYPE.

  ' The EnumOrderAttribute introduced the ability for the OrderEnum definitions
  ' to be scrambled without having to sort before transmitting the definitions.
  <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
  Public Class EnumOrderAttribute
    Inherits Attribute
    ''' <summary>
    ''' GetEnumOrder uses this position instead of the constant's numeric value.
    ''' </summary>
    Public Property Order As Integer
  End Class

  <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
  Public Class EnumValueTypeAttribute
    Inherits Attribute
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Lets the attribute be written with the type as a positional argument.
    ''' </summary>
    Public Sub New(t As System.Type)
      ValueType = t
    End Sub

    Public Property ValueType As Type
  End Class

  ''' <summary>
  ''' Gives Nothing when no field matches or the field has no T attribute; inherited attributes are
  ''' not searched.
  ''' </summary>
  Public Function GetFirstAttribute(Of T As Attribute)(enumConstant As [Enum]) As T
    Dim fi As FieldInfo = enumConstant.GetType().GetField(enumConstant.ToString())
    If fi Is Nothing Then Return Nothing
    Dim attribType As Type = GetType(T)
    Dim aa As Attribute() = CType(fi.GetCustomAttributes(attribType, False), Attribute())
    If aa.Length > 0 Then
      Return CType(aa(0), T)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' No matching field gives "", and a field without a DescriptionAttribute gives the constant's
  ''' name.
  ''' </summary>
  Public Function GetEnumDescription(enumConstant As [Enum]) As String
    Dim fi As FieldInfo = enumConstant.GetType().GetField(enumConstant.ToString())
    If fi Is Nothing Then
      Return "" ' Empty caption string

    End If
    Dim aa As DescriptionAttribute() = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
    If aa.Length > 0 Then
      Return aa(0).Description
    Else
      Return enumConstant.ToString()
    End If
  End Function

  ''' <summary>
  ''' No matching field gives -1. Without an EnumOrderAttribute, the numeric value is used, so a
  ''' constant worth 3 sorts at 3; Convert.ToInt32 throws for underlying values outside the Integer
  ''' range.
  ''' </summary>
  Public Function GetEnumOrder(enumConstant As [Enum]) As Integer
    Dim fi As FieldInfo = enumConstant.GetType().GetField(enumConstant.ToString())
    If fi Is Nothing Then
      Return -1 ' Order is ambiguous

    End If
    Dim aa As EnumOrderAttribute() = CType(fi.GetCustomAttributes(GetType(EnumOrderAttribute), False), EnumOrderAttribute())
    If aa.Length > 0 Then
      Return aa(0).Order
    Else
      Return Convert.ToInt32(enumConstant)
    End If
  End Function

  ''' <summary>
  ''' Gives the same result as GetEnumDescription.
  ''' </summary>
  Public Function EnumDescription(value As [Enum]) As String
    Return GetEnumDescription(value)
  End Function

  Public Function FirstAttribute(Of T As Attribute)(value As [Enum]) As T
    Return GetFirstAttribute(Of T)(value)
  End Function

  ''' <summary>
  ''' Gives Nothing both when no field matches and when the field has no EnumValueTypeAttribute.
  ''' </summary>
  Public Function GetEnumValueType(enumConstant As [Enum]) As Type
    Dim fi As FieldInfo = enumConstant.GetType().GetField(enumConstant.ToString())
    If fi Is Nothing Then
      Return Nothing
    End If
    Dim aa As EnumValueTypeAttribute() = CType(fi.GetCustomAttributes(GetType(EnumValueTypeAttribute), False), EnumValueTypeAttribute())
    If aa.Length > 0 Then
      Return aa(0).ValueType
    Else
      Return Nothing
    End If
  End Function

  Public Function EnumValueType(value As [Enum]) As Type
    Return GetEnumValueType(value)
  End Function

End Module

''' <summary>
''' Caption and sort order are computed once, at construction, from the wrapped constant's
''' attributes.
''' </summary>
Public Class EnumComboItem
  Implements IComparable(Of EnumComboItem)

  Private ReadOnly _Caption As String = ""
  Private ReadOnly _EnumValue As [Enum]
  Private _SortOrder As Integer

  Public ReadOnly Property Caption() As String
    Get
      Return _Caption
    End Get
  End Property

  Public ReadOnly Property EnumValue() As [Enum]
    Get
      Return _EnumValue
    End Get
  End Property

  Public ReadOnly Property SortOrder As Integer
    Get
      Return _SortOrder
    End Get
  End Property

  Public Sub New(newType As [Enum])
    _EnumValue = newType
    _Caption = EnumFunctions.GetEnumDescription(EnumValue)
    _SortOrder = EnumFunctions.GetEnumOrder(EnumValue)
  End Sub

  ''' <summary>
  ''' Returning the caption lets list controls show the description text.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return _Caption
  End Function

  ''' <summary>
  ''' Compares SortOrder only, so orders 2 against 5 give -1. Equal orders give 0, which leaves ties
  ''' in whatever order the sort produces.
  ''' </summary>
  Public Function CompareTo(other As EnumComboItem) As Integer Implements IComparable(Of EnumComboItem).CompareTo
    If other.SortOrder < _SortOrder Then
      Return 1
    ElseIf other.SortOrder > _SortOrder Then
      Return -1
    Else
      Return 0
    End If
  End Function
End Class
