Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading

Public Class FormattingTests

  ''' <summary>
  ''' Fast has all three attributes, Slow only an order and Stopped none; Slow's value 1 is below
  ''' Fast's 5, so a sort by value alone would put Slow first.
  ''' </summary>
  Public Enum Speed
    <Description("Fast forward"), EnumOrder(Order:=0), EnumValueType(GetType(Double))>
    Fast = 5
    <EnumOrder(Order:=2)>
    Slow = 1
    Stopped = 1000
  End Enum

  ''' <summary>
  ''' The sizes are built from 1024: 1572864 is 1.5 × 1024², 3221225472 is 3 × 1024³ and
  ''' 1649267441664 is 1.5 × 1024⁴; KB and MB drop trailing zeros while GB and TB keep two decimals,
  ''' and 1024⁵ has no larger unit, so it stays in grouped bytes.
  ''' </summary>
  <Theory>
  <InlineData(1023L, "1023 bytes")>
  <InlineData(1024L, "1 KB")>
  <InlineData(1572864L, "1.5 MB")>
  <InlineData(3221225472L, "3.00 GB")>
  <InlineData(1649267441664L, "1.50 TB")>
  <InlineData(1125899906842624L, "1,125,899,906,842,624 bytes")>
  Public Sub BytesAreShownInTheLargestUnitBelowTheirSize(bytes As Long, expected As String)
    ' en-GB fixes the decimal point and the thousands separator, and the thread's own culture is
    ' put back even when the assertion fails.
    Dim culture = Thread.CurrentThread.CurrentCulture
    Thread.CurrentThread.CurrentCulture = CultureInfo.GetCultureInfo("en-GB")
    Try
      Assert.Equal(expected, ByteFormatter.FormatBytes(bytes))
    Finally
      Thread.CurrentThread.CurrentCulture = culture
    End Try
  End Sub

  <Fact>
  Public Sub ComboItemsSortByEnumOrderAndShowTheDescription()
    Dim items = [Enum].GetValues(GetType(Speed)).Cast(Of [Enum]).Select(Function(v) New EnumComboItem(v)).ToList()

    items.Sort()

    ' Stopped has no EnumOrder, so it sorts by its value 1000, after Fast at 0 and Slow at 2.
    Assert.Equal({"Fast forward", "Slow", "Stopped"}, items.Select(Function(i) i.ToString()))
    Assert.Equal(GetType(Double), EnumValueType(Speed.Fast))
    Assert.Equal(0, FirstAttribute(Of EnumOrderAttribute)(Speed.Fast).Order)
  End Sub

  <Fact>
  Public Sub ConstantsWithoutAttributesUseTheirNameAndNumber()
    Assert.Equal("Stopped", EnumDescription(Speed.Stopped))
    Assert.Equal(1000, GetEnumOrder(Speed.Stopped))
    Assert.Null(EnumValueType(Speed.Stopped))
    Assert.Null(FirstAttribute(Of DescriptionAttribute)(Speed.Stopped))
  End Sub

  <Fact>
  Public Sub UnnamedValuesHaveNoCaptionAndSortFirst()
    Dim unnamed = CType(77, Speed)

    Assert.Equal("", EnumDescription(unnamed))
    ' 77 is no constant of Speed and so has no attributes; CompareTo gives -1, placing it before
    ' Fast, whose order is 0.
    Assert.Equal(-1, New EnumComboItem(unnamed).CompareTo(New EnumComboItem(Speed.Fast)))
    Assert.Null(EnumValueType(unnamed))
    Assert.Null(FirstAttribute(Of EnumOrderAttribute)(unnamed))
  End Sub

End Class
