''' <summary>
''' One feature code record of the table, as DoConvert writes it to the SDMS ini. Numeric members
''' take their table field through a conversion that throws on non-numeric text.
''' </summary>
Public Class FeatureCode
    Public LongDescription As String
    Public Code As String
    Public Name As String
    Public FeatureCodeClass As String
    Public UseCurrentSettings As Boolean
    Public ChainColor As String
    Public ChainLineWeight As Integer
    Public ChainLineStyle As Integer
    Public PointSymbology As Integer
    Public PointColor As String
    Public PointSymbolSize As Double
    Public Font As Integer
    Public FontColor As String
    Public FontPointSize As Double
End Class
