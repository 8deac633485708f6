Imports System.Xml.Serialization

''' <summary>
''' The colour, line style and symbol mapping that ReadMapping and WriteMapping read and write
''' as FeatureCodesConvertMapping.xml. Code is the CAiCE code, Value the SDMS value
''' (a colour as "R,G,B").
''' </summary>
Public Class FeatureMapping
    Public ColorMapping As FeatureMappingColors
    Public LineStyleMapping As FeatureMappingLineStyles
    Public SymbolMapping As FeatureMappingSymbols
End Class

Public Class FeatureMappingColors
    <XmlElement("Color")> Public Color() As FeatureMappingColorsColor
End Class

Public Class FeatureMappingColorsColor
    <XmlAttribute()> Public Code As String
    <XmlAttribute()> Public Value As String
End Class

Public Class FeatureMappingLineStyles
    <XmlElement("LineStyle")> Public LineStyle() As FeatureMappingLineStylesLineStyle
End Class

Public Class FeatureMappingLineStylesLineStyle
    <XmlAttribute()> Public Code As String
    <XmlAttribute()> Public Value As String
End Class

Public Class FeatureMappingSymbols
    <XmlElement("Symbol")> Public Symbol() As FeatureMappingSymbolsSymbol
End Class

Public Class FeatureMappingSymbolsSymbol
    <XmlAttribute()> Public Code As String
    <XmlAttribute()> Public Value As String
End Class
