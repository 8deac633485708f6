' Converts a feature-code table file (.tbl) into an ini file, translating colour, line-style and
' point-symbol codes through an XML mapping. Main picks the mode from the arguments: none starts
' the window, "/map" writes the embedded default mapping to disk, and a .tbl path runs LoadMapping
' and then DoConvert. The mapping sits in the shared FCMapping field, which Map or LoadMapping
' fills and which getColor, getLineStyle and getPointSymbol read while DoConvert parses, so a
' mapping has to be loaded before converting. Each routine reports either to the console or to
' wlog and the main form's status label, chosen by its optional WinForms flag.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization


Module modMain
    Public wlog As New WriteLog
    Public frmMain As frmMainForm
    ''' <summary>
    ''' Stays Nothing until Map or LoadMapping succeeds; the lookup functions then fail inside their
    ''' Try blocks and return their default values.
    ''' </summary>
    Public FCMapping As FeatureMapping = Nothing
    Public AppName As String = Path.GetFileName([Assembly].GetExecutingAssembly.Location)
    Public Version As String = My.Application.Info.Version.Major.ToString() + "." + My.Application.Info.Version.Minor.ToString() + "." + _
                                        My.Application.Info.Version.Build.ToString()
    ''' <summary>
    ''' Set in Main from AttachConsole and used at the end of Main to decide whether FreeConsole is
    ''' called.
    ''' </summary>
    Public AttachedToConsole As Boolean = True

    ''' <summary>
    ''' Called with -1, the Win32 AttachConsole attaches to the console of the parent process, so
    ''' Console output reaches the command window that started the program.
    ''' </summary>
    Public Declare Function AttachConsole Lib "kernel32.dll" (ByVal dwProcessId As Integer) As Boolean
    Public Declare Function FreeConsole Lib "kernel32.dll" () As Boolean

    ''' <summary>
    ''' No argument opens the window; "/map" writes the mapping file; "InputName.tbl
    ''' [OutputName.ini]" converts; anything else shows the usage.
    ''' </summary>
    Public Sub Main(ByVal args As String())
        If args.Length = 0 Then
            frmMain = New frmMainForm
            Application.Run(frmMain)
            Return
        End If

        ' Without kernel32 (Mono) the call throws and the console the program has is used.
        Try
            AttachedToConsole = AttachConsole(-1)
        Catch
            AttachedToConsole = False
        End Try

        If args.Length = 1 AndAlso args(0).ToLower() = "/map" Then
            Map()
        ElseIf args.Length <= 2 AndAlso Path.GetExtension(args(0)).ToLower() = ".tbl" Then
            Dim fi As New FileInfo(args(0))
            ' The default output sits beside the input with the extension swapped, e.g.
            ' "C:\data\roads.tbl" gives "C:\data\roads.ini".
            Dim OutFileName As String = Path.Combine(fi.DirectoryName, Path.GetFileNameWithoutExtension(fi.Name)) + ".ini"
            ' A second argument replaces that path as given, so a relative name resolves against
            ' the working directory.
            If args.Length = 2 Then OutFileName = args(1)
            ' Loading first is required because DoConvert's lookups read FCMapping.
            LoadMapping()
            DoConvert(fi, New FileInfo(OutFileName))
        Else
            DisplayHelp()
        End If

        ' The console is released only when the attach succeeded.
        If AttachedToConsole Then FreeConsole()
    End Sub


    Public Sub DisplayHelp()
        Console.WriteLine("")
        Console.WriteLine("Usage: " + AppName + " InputName.tbl [OutputName.ini]")
        Console.WriteLine("")
        Console.WriteLine("       - converts CAiCE features table to SDMS ini format.")
        Console.WriteLine("")
        Console.WriteLine("       " + AppName + " /map")
        Console.WriteLine("")
        Console.WriteLine("       - creates FeatureCodesConvertMapping.xml for customizing feature mapping.")
    End Sub

    ''' <summary>
    ''' Always starts from the embedded default, never from an existing external file, and writes it
    ''' to a relative path, which resolves against the current working directory.
    ''' </summary>
    Public Sub Map(Optional ByVal WinForms As Boolean = False)
        'Read mapping from embedded resource and create 
        Try
            FCMapping = ReadMapping([Assembly].GetExecutingAssembly.GetManifestResourceStream("FeatureCodesConvert.FeatureCodesConvertMapping.xml"))
            If WinForms Then
                wlog.WriteLine("Mapping data read from embedded resource, creating FeatureCodesConvertMapping.xml for modification.", Nothing)
            Else
                Console.WriteLine("Mapping data read from embedded resource, creating FeatureCodesConvertMapping.xml for modification.")
            End If
        Catch ex As Exception
            If WinForms Then
                wlog.WriteLine("Reading feature codes mapping embedded default.", ex)
                wlog.WriteLine("Unexpected fatal error, cannot continue.", Nothing)
            Else
                Console.WriteLine("Error reading feature codes mapping embedded default. Reason: " + ex.Message)
                Console.WriteLine("Unexpected fatal error, cannot continue.")
            End If
            ' Leaving here means nothing is written when the default cannot be read.
            Exit Sub
        End Try

        ' WriteMapping returns Nothing on success or the caught exception, which is passed on to
        ' wlog in window mode.
        Dim result = WriteMapping("FeatureCodesConvertMapping.xml")
        If result Is Nothing Then
            If WinForms Then
                wlog.WriteLine("Finished writing FeatureCodesConvertMapping.xml mapping file.", Nothing)
            Else
                Console.WriteLine("Finished writing FeatureCodesConvertMapping.xml mapping file.")
            End If
        Else
            If WinForms Then
                wlog.WriteLine("Writing FeatureCodesConvertMapping.xml mapping file.", result)
            Else
                Console.WriteLine("Error writing FeatureCodesConvertMapping.xml mapping file.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prefers FeatureCodesConvertMapping.xml in the executable's folder and falls back to the
    ''' embedded resource; FCMapping is not cleared first, so when the file is absent a mapping
    ''' loaded by an earlier call is kept.
    ''' </summary>
    Public Sub LoadMapping(Optional ByVal WinForms As Boolean = False)
        Try
            Dim MappingPath As String = Path.Combine(Path.GetDirectoryName([Assembly].GetExecutingAssembly.Location), "FeatureCodesConvertMapping.xml")
            Dim sFI As New FileInfo(MappingPath)
            If sFI.Exists Then
                ' No Using is needed because ReadMapping closes the reader in its Finally block.
                Dim ssr As New StreamReader(sFI.FullName)
                FCMapping = ReadMapping(ssr)
                If FCMapping IsNot Nothing Then
                    If WinForms Then
                        frmMain.ToolStripStatusLabel1.Text = "Mapping data read from " + sFI.FullName + "."
                        wlog.WriteLine("Mapping data read from " + sFI.FullName + ".", Nothing)
                    Else
                        Console.WriteLine("Mapping data read from " + sFI.FullName + ".")
                    End If
                End If
            End If
        Catch ex As Exception
            If WinForms Then
                frmMain.ToolStripStatusLabel1.Text = "Error reading feature codes mapping, defaulting."
                wlog.WriteLine("Reading FeatureCodesConvertMapping.xml.", ex)
            Else
                Console.WriteLine("Error reading FeatureCodesConvertMapping.xml, using embedded default.")
            End If
        End Try

        ' Reached with FCMapping still Nothing when the file is missing or could not be read.
        If FCMapping Is Nothing Then
            Try
                FCMapping = ReadMapping([Assembly].GetExecutingAssembly.GetManifestResourceStream("FeatureCodesConvert.FeatureCodesConvertMapping.xml"))
                If WinForms Then
                    frmMain.ToolStripStatusLabel1.Text = "Mapping data read from embedded resource."
                    wlog.WriteLine("Mapping data read from embedded resource.", Nothing)
                Else
                    Console.WriteLine("Mapping data read from embedded resource, create FeatureCodesConvertMapping.xml to modify.")
                End If
            Catch ex As Exception
                If WinForms Then
                    frmMain.ToolStripStatusLabel1.Text = "Error reading mapping data from embedded resource."
                    wlog.WriteLine("Reading mapping data from embedded resource.", ex)
                Else
                    Console.WriteLine("Error reading mapping data from embedded resource. Reason: " + ex.Message)
                    ' FCMapping stays Nothing here, and Main still calls DoConvert, whose lookups
                    ' then each return their defaults.
                    Console.WriteLine("Unexpected fatal error, cannot continue.")
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads records that start with a line beginning "#" holding the long description, followed by
    ''' lines of space-separated fields; i counts those records for the final message.
    ''' </summary>
    Public Sub DoConvert(ByVal fi As FileInfo, ByVal fo As FileInfo, Optional ByVal Winform As Boolean = False)
        Dim i As Integer = 0
        Try
            If Winform Then
                wlog.WriteLine("Input path for table data is " + fi.FullName + ".", Nothing)
                wlog.WriteLine("Output path for ini data is " + fo.FullName + ".", Nothing)
            Else
                Console.WriteLine("Input path for table data is " + fi.FullName + ".")
                Console.WriteLine("Output path for ini data is " + fo.FullName + ".")
            End If
            
            Using s As New StreamReader(fi.FullName)
                Using sw As New StreamWriter(fo.FullName)
                    Dim a As String = Nothing
                    Dim a1 As String() = Nothing
                    Dim fc As FeatureCode
                    ' The body runs once before Peek is checked and the loop ends when the reader
                    ' has no characters left; the fourth line of each record and any other line
                    ' not starting with "#" are read here and skipped.
                    Do
                        ' VB's Trim turns the Nothing that ReadLine returns at end of file into
                        ' "", so an empty input writes no sections and reports 0.
                        a = Trim(s.ReadLine())
                        If a.StartsWith("#") Then
                            '#
                            i += 1
                            fc = New FeatureCode
                            fc.LongDescription = Trim(a.Substring(1))


                            ' Compress collapses runs of spaces so Split gives one element per
                            ' value, e.g. "L  ROAD   7" becomes "L ROAD 7" and a1 = {"L", "ROAD",
                            ' "7"}.
                            a = Compress(Trim(s.ReadLine()))
                            a1 = Split(a, " ")

                            ' Each field line has its own Try, so a short line or a non-numeric
                            ' value ends parsing of that line at the first failure; fields set
                            ' before it stay and later ones keep the FeatureCode defaults.
                            Try
                                'first line
                                Dim cd As String = Trim(a1(0))
                                ' An "l" code in either case is written out as "C"; every other
                                ' code is copied unchanged.
                                If cd.ToLower() = "l" Then
                                    fc.Code = "C"
                                Else
                                    fc.Code = cd
                                End If
                                fc.Name = Trim(a1(1))


                                'a1(2)  -- unknown
                                fc.ChainColor = getColor(a1(3))
                                fc.ChainLineWeight = a1(4)
                                fc.ChainLineStyle = getLineStyle(a1(5))
                                'a1(6) - a1(8) - unknown
                                'point symbology?
                                fc.PointSymbology = getPointSymbol(a1(9))
                            Catch
                            End Try

                            'second line
                            a = Compress(Trim(s.ReadLine()))
                            a1 = Split(a, " ")
                            ' The values used here are the second (index 1) and fifth (index 4)
                            ' fields.
                            Try
                                'first value seems to always be 100
                                fc.FontPointSize = a1(1)
                                'a1(2)  -- unknown
                                'a1(3)  -- unknown
                                fc.FontColor = getColor(a1(4))
                            Catch
                            End Try


                            'third line
                            a = Compress(Trim(s.ReadLine()))
                            a1 = Split(a, " ")
                            ' The values used here are the sixth (index 5) and tenth (index 9)
                            ' fields.
                            Try
                                'first value -1 = displayed, 0 = not displayed
                                'a1(1)  -- unknown
                                'a1(2)  -- unknown
                                'a1(3)  -- unknown
                                'a1(4)  -- unknown
                                fc.PointColor = getColor(a1(5))
                                'a1(6)  -- unknown
                                'a1(7)  -- unknown
                                'a1(8)  -- unknown
                                fc.FeatureCodeClass = a1(9)
                                'we could get the point symbol from here too
                            Catch
                            End Try
                            'fourth line... lots of unknown data, not required for processing.

                            'output
                            sw.WriteLine("[" + fc.Name + " " + fc.Code + "]")
                            sw.WriteLine("LongDescription=" + fc.LongDescription)
                            If fc.UseCurrentSettings Then
                                sw.WriteLine("UseCurrentSettings=YES")
                            Else
                                sw.WriteLine("UseCurrentSettings=NO")
                            End If
                            sw.WriteLine("FeatureCodeClass=" + fc.FeatureCodeClass)

                            ' Only a code of "p" in either case writes point keys; every other
                            ' code, including "C", writes chain keys, and the section closes with
                            ' a ";" line.
                            If fc.Code.ToLower() = "p" Then
                                'it is a point
                                sw.WriteLine("PointSymbology=" + fc.PointSymbology.ToString())
                                sw.WriteLine("PointColor=" + fc.PointColor)
                                ' The size is written with three decimals, e.g. 1.5 gives "1.500".
                                sw.WriteLine("PointSymbolSize=" + Format(fc.PointSymbolSize, "0.000"))
                                sw.WriteLine("Font=" + fc.Font.ToString())
                                sw.WriteLine("FontColor=" + fc.FontColor)
                                sw.WriteLine("FontPointSize=" + fc.FontPointSize.ToString)
                            Else
                                'it is a chain
                                sw.WriteLine("ChainColor=" + fc.ChainColor)
                                sw.WriteLine("ChainLineWeight=" + fc.ChainLineWeight.ToString)
                                sw.WriteLine("ChainLineStyle=" + fc.ChainLineStyle.ToString)
                            End If
                            sw.WriteLine(";")
                        End If
                    Loop Until s.Peek() = -1
                    sw.Close()
                End Using
                s.Close()
            End Using

            If Winform Then
                ' The count includes records whose field lines failed to parse, because i is
                ' incremented as soon as the "#" line is seen.
                wlog.WriteLine("Finished mapping and converting " + i.ToString() + " feature codes.", Nothing)
                frmMain.ToolStripStatusLabel1.Text = "Finished mapping and converting " + i.ToString() + " feature codes."
            Else
                Console.WriteLine("Finished mapping and converting " + i.ToString() + " feature codes.")
            End If

        Catch ex As Exception
            ' A failure while opening or writing ends the whole conversion; the Using blocks still
            ' dispose the writer, so sections already written remain in the output file.
            If Winform Then
                wlog.WriteLine("Processing feature codes. ", ex)
            Else
                Console.WriteLine("Error processing feature codes.  Reason: " + ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Split on a single space leaves empty strings between repeated spaces; only the non-empty
    ''' pieces are joined back with one space and the trailing space is trimmed. The argument itself
    ''' is not changed, and if anything throws the input is returned as it came.
    ''' </summary>
    Public Function Compress(ByRef s1 As String) As String
        Dim s As String = ""
        Try
            Dim ss() As String = Split(s1, " ")
            For Each ss1 In ss
                If ss1 <> "" Then
                    s = s + ss1 + " "
                End If
            Next
            Return Trim(s)
        Catch
        End Try
        Return s1
    End Function

    ''' <summary>
    ''' Returns Nothing on success or the caught exception, and reports it to the console or wlog;
    ''' the writer is opened with append False, so an existing file is overwritten.
    ''' </summary>
    Public Function WriteMapping(ByVal OutputName As String, Optional ByVal WinForm As Boolean = False) As Object
        Dim oResult As Object = Nothing
        Try
            Using sw As New StreamWriter(OutputName, False)
                Dim xs As New XmlSerializer(GetType(FeatureMapping))
                xs.Serialize(sw, FCMapping)
            End Using
        Catch ue As UnauthorizedAccessException
            oResult = ue
            If WinForm Then
                wlog.WriteLine("Writing map file.", ue)
            Else
                Console.WriteLine(ue.Message)
            End If
        Catch e As Exception
            oResult = e
            If WinForm Then
                wlog.WriteLine("Writing map file.", e)
            Else
                Console.WriteLine(e.Message)
            End If
        End Try
        Return oResult
    End Function

    ''' <summary>
    ''' The parameter is typed Object so the Deserialize call binds late, accepting both the
    ''' resource Stream and the StreamReader. The Finally block closes the source whether or not
    ''' deserialization succeeds, and any error goes back to the caller.
    ''' </summary>
    Private Function ReadMapping(ByVal sr As Object) As FeatureMapping
        Try
            Dim xs As New XmlSerializer(GetType(FeatureMapping))
            Try
                Return xs.Deserialize(sr)
            Catch e As Exception
                Throw e
            Finally
                sr.Close()
            End Try
        Catch ee As Exception
            Throw ee
        End Try
    End Function


    ''' <summary>
    ''' Scans ColorMapping.Color in order and returns the Value of the first entry whose Code
    ''' converts to the requested number. No match returns white without a message; a missing
    ''' mapping or a non-numeric Code throws, prints the message and also returns white.
    ''' </summary>
    Private Function getColor(ByVal code As Integer) As String
        Try
            Dim fmcs As FeatureMappingColors = FCMapping.ColorMapping
            For Each c As FeatureMappingColorsColor In fmcs.Color
                If CInt(c.Code) = code Then
                    Return c.Value
                End If
            Next
        Catch ex As Exception
            Console.WriteLine("Error mapping to new color for code " + code.ToString() + ". Using default color ""255,255,255"" (white).")
        End Try

        Return "255,255,255"
    End Function

    ''' <summary>
    ''' Same search over LineStyleMapping.LineStyle; no match or any error gives 0.
    ''' </summary>
    Private Function getLineStyle(ByVal code As Integer) As Integer
        Try
            Dim fmcs As FeatureMappingLineStyles = FCMapping.LineStyleMapping
            For Each c As FeatureMappingLineStylesLineStyle In fmcs.LineStyle
                If CInt(c.Code) = code Then
                    Return c.Value
                End If
            Next
        Catch ex As Exception
            Console.WriteLine("Error mapping to new line style for code " + code.ToString() + ". Using default line style, 0 (solid).")
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Same search over SymbolMapping.Symbol; no match or any error gives 0.
    ''' </summary>
    Private Function getPointSymbol(ByVal code As Integer) As Integer
        Try
            Dim fmcs As FeatureMappingSymbols = FCMapping.SymbolMapping
            For Each c As FeatureMappingSymbolsSymbol In fmcs.Symbol
                If CInt(c.Code) = code Then
                    Return c.Value
                End If
            Next
        Catch ex As Exception
            Console.WriteLine("Error mapping to new point symbol for code " + code.ToString() + ". Using default point symbol, 0 (point).")
        End Try
        Return 0
    End Function

End Module
