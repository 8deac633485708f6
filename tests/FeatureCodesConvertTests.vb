Imports System.IO
Imports Xunit

' modMain holds module state (FCMapping, frmMain).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a fresh temporary folder and drives Sub Main or the main window through module
''' state. Dispose then removes the window, any mapping left beside the exe and the folder, so no
''' test sees another's leftovers.
''' </summary>
Public Class FeatureCodesConvertTests
    Implements IDisposable

    ' A chain with code "l" and a point: CAiCE colours 4, 2 and 3, line style 1, symbol 5.
    Private Const Table As String =
        "#Edge of pavement" & vbLf & "l  EP  0  4  2  1  0 0 0  3" & vbLf & "100  8  0 0  2" & vbLf & "-1 0 0 0 0  1  0 0 0 EOP" & vbLf & "fourth" & vbLf &
        "#Tree" & vbLf & "P TR 0 2 1 0 0 0 0 5" & vbLf & "100 10 0 0 3" & vbLf & "-1 0 0 0 0 2 0 0 0 VEG" & vbLf & "fourth" & vbLf

    ''' <summary>
    ''' A random name under the temp path keeps each test's files apart, and Dispose deletes the
    ''' whole tree.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Tbl As String = Path.Combine(Dir, "some.tbl")
    Private ReadOnly Ini As String = Path.Combine(Dir, "some.ini")
    ''' <summary>
    ''' A mapping file placed here, next to the tested assembly, is the one the conversion picks up,
    ''' as the mapping tests show.
    ''' </summary>
    Private ReadOnly MappingBesideExe As String = Path.Combine(Path.GetDirectoryName(GetType(FeatureCode).Assembly.Location), "FeatureCodesConvertMapping.xml")

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' Clears the cached mapping in module state so one test's mapping cannot carry over into
        ' the next.
        FCMapping = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frmMain IsNot Nothing Then frmMain.Dispose()
        frmMain = Nothing
        ' File.Delete does not throw when the file is absent, so tests that wrote no mapping are
        ' fine.
        File.Delete(MappingBesideExe)
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>Runs Sub Main with args and returns what it printed.</summary>
    Private Function Run(ParamArray args As String()) As String
        Dim saved = Console.Out
        Dim out As New StringWriter
        Console.SetOut(out)
        ' The Finally restores the console even if Main throws, so later tests do not print into
        ' this writer.
        Try
            Main(args)
        Finally
            Console.SetOut(saved)
        End Try
        Return out.ToString()
    End Function

    ''' <summary>Converts text from the command line and returns the records of some.ini.</summary>
    Private Function Convert(ByVal text As String) As String()
        File.WriteAllText(Tbl, text)
        Run(Tbl)
        ' Splitting on ";" yields one element per record; the last element is only the newline
        ' after the final ";".
        Return File.ReadAllText(Ini).Split(";"c)
    End Function

    Private Sub OpenWindow()
        frmMain = New frmMainForm
        frmMain.Show()
        File.WriteAllText(Tbl, Table)
        ' Setting the input path is enough for the window to fill the output box, which the window
        ' test checks against some.ini.
        frmMain.TextBoxInput.Text = Tbl
    End Sub

    <Fact>
    Public Sub ConvertWritesTheIniBesideTheInputWithMappedValues()
        ' A blank line is skipped like any other line outside a record.
        File.WriteAllText(Tbl, vbLf & Table)
        ' Only the two "#" records count; the leading blank line and the "fourth" lines add
        ' nothing to the total.
        Assert.Contains("Finished mapping and converting 2 feature codes.", Run(Tbl))
        Dim nl = Environment.NewLine
        ' Chain code "l" becomes "C" in the section name, and only the point record gets the point
        ' and font block. The expected colours 255,0,0 and 0,255,0 come from CAiCE colours 4 and 2
        ' through the embedded mapping.
        Assert.Equal("[EP C]" & nl & "LongDescription=Edge of pavement" & nl & "UseCurrentSettings=NO" & nl & "FeatureCodeClass=EOP" & nl &
                     "ChainColor=255,0,0" & nl & "ChainLineWeight=2" & nl & "ChainLineStyle=1" & nl & ";" & nl &
                     "[TR P]" & nl & "LongDescription=Tree" & nl & "UseCurrentSettings=NO" & nl & "FeatureCodeClass=VEG" & nl &
                     "PointSymbology=5" & nl & "PointColor=0,255,0" & nl & "PointSymbolSize=" & Format(0, "0.000") & nl & "Font=0" & nl &
                     "FontColor=0,255,255" & nl & "FontPointSize=10" & nl & ";" & nl, File.ReadAllText(Ini))
    End Sub

    <Fact>
    Public Sub ConvertWritesTheNamedOutput()
        File.WriteAllText(Tbl, Table)
        Run(Tbl, Path.Combine(Dir, "other.ini"))
        Assert.Contains("[TR P]", File.ReadAllText(Path.Combine(Dir, "other.ini")))
        ' With an output argument given, nothing is written beside the input.
        Assert.False(File.Exists(Ini))
    End Sub

    <Fact>
    Public Sub MapWritesAFileThatBesideTheExeChangesTheConversion()
        Dim saved = Environment.CurrentDirectory
        ' /MAP writes into the current directory, which is why the written file is later read from
        ' Dir.
        Environment.CurrentDirectory = Dir
        Try
            Run("/MAP")
            ' A folder in the file's place makes the write fail, and that is reported.
            Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Dir, "blocked", "FeatureCodesConvertMapping.xml")).Parent.FullName
            Assert.Contains("Error writing FeatureCodesConvertMapping.xml mapping file.", Run("/map"))
        Finally
            Environment.CurrentDirectory = saved
        End Try
        ' Swapping one colour value in the written file and placing it beside the exe shows that
        ' this file overrides the embedded mapping.
        File.WriteAllText(MappingBesideExe, File.ReadAllText(Path.Combine(Dir, "FeatureCodesConvertMapping.xml")).Replace("""255,0,0""", """1,2,3"""))
        Assert.Contains("ChainColor=1,2,3", Convert(Table)(0))
    End Sub

    <Fact>
    Public Sub UnreadableMappingBesideTheExeFallsBackToTheEmbeddedOne()
        File.WriteAllText(MappingBesideExe, "not a mapping")
        ' Text that is not a mapping is ignored, and colour 4 still maps to 255,0,0.
        Assert.Contains("ChainColor=255,0,0", Convert(Table)(0))
    End Sub

    <Fact>
    Public Sub OtherUseShowsTheUsage()
        Assert.Contains("Usage: ", Run("/?"))
    End Sub

    <Fact>
    Public Sub WindowConvertWritesTheOutputBoxPathAndShowsTheCount()
        OpenWindow()
        Assert.Equal(Ini, frmMain.TextBoxOutINI.Text)
        Dim other = Path.Combine(Directory.CreateDirectory(Path.Combine(Dir, "out")).FullName, "other.ini")
        frmMain.TextBoxOutINI.Text = other
        frmMain.ButtonProcess.PerformClick()
        Assert.Equal("Finished mapping and converting 2 feature codes.", frmMain.ToolStripStatusLabel1.Text)
        Assert.Contains("[TR P]", File.ReadAllText(other))
        Assert.False(File.Exists(Ini))
    End Sub

    <Fact>
    Public Sub WindowConvertWithoutInputSaysSo()
        OpenWindow()
        frmMain.TextBoxInput.Text = " "
        ' The button is forced on so the click reaches its handler whatever state the blank input
        ' leaves it in.
        frmMain.ButtonProcess.Enabled = True
        frmMain.ButtonProcess.PerformClick()
        Assert.Equal("No input file specified.", frmMain.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub OnlyLBecomesCAndOnlyPGetsThePointBlock()
        ' "L" becomes "C" regardless of case, while "p" keeps its case and still gets the point
        ' block. "X" is neither, so it gets no point block.
        Dim records = Convert("#a" & vbLf & "L A 0 4 2 1 0 0 0 5" & vbLf & "100 8" & vbLf & "x" & vbLf &
                              "#b" & vbLf & "p B 0 4 2 1 0 0 0 5" & vbLf & "100 8" & vbLf & "x" & vbLf &
                              "#c" & vbLf & "X C 0 4 2 1 0 0 0 5" & vbLf & "100 8" & vbLf & "x" & vbLf)
        Assert.Contains("[A C]", records(0))
        Assert.Contains("ChainColor=", records(0))
        Assert.Contains("[B p]", records(1))
        Assert.Contains("PointSymbology=5", records(1))
        Assert.DoesNotContain("ChainColor=", records(1))
        Assert.Contains("[C X]", records(2))
        Assert.DoesNotContain("PointSymbology=", records(2))
    End Sub

    <Fact>
    Public Sub BadOrShortFieldKeepsTheEarlierFieldsAndTheConversionGoesOn()
        ' "bad" fails at the line weight. ChainColor, read before it, stays mapped, while weight
        ' and style keep 0. The fourth line still supplies the class, and the next records still
        ' convert, so Table's Tree lands at index 2.
        Dim records = Convert("#a" & vbLf & "l A 0 4 bad 1" & vbLf & "100" & vbLf & "-1 0 0 0 0 1 0 0 0 K" & vbLf & "x" & vbLf & Table)
        Assert.Contains("ChainColor=255,0,0", records(0))
        Assert.Contains("ChainLineWeight=0", records(0))
        Assert.Contains("ChainLineStyle=0", records(0))
        Assert.Contains("FeatureCodeClass=K", records(0))
        Assert.Contains("[TR P]", records(2))
    End Sub

    <Fact>
    Public Sub UnmappedCodeGivesTheDefault()
        ' Colour 99 and line style 99 are not in the mapping, so the test expects white and style
        ' 0.
        Dim records = Convert("#a" & vbLf & "l A 0 99 2 99" & vbLf & "100" & vbLf & "x" & vbLf)
        Assert.Contains("ChainColor=255,255,255", records(0))
        Assert.Contains("ChainLineStyle=0", records(0))
    End Sub
End Class
