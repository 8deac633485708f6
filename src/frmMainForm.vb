' Provides the Windows Forms front end for converting an input file into an .ini output, and is
' compiled only when CONFIG is not "Console". The form passes the file paths in its text boxes to
' DoConvert. It then shows the input, the log and the output in embedded browsers by copying each
' file to a temporary .txt path and navigating to it. The output and process controls stay
' disabled until TextBoxInput names an existing file. At startup the symbol mapping is loaded and
' then written out for the Mapping tab.
#If Not CONFIG = "Console" Then
Imports System
Imports System.IO

Public Class frmMainForm
    ''' <summary>
    ''' This flag is passed to LoadMapping, WriteMapping and DoConvert so that calls from this form
    ''' can be told apart from the console build.
    ''' </summary>
    Private Const WINFORM As Boolean = True

    Private Sub frmMainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Me.Text & " " & Version & " " & My.Application.Info.Copyright

        'Load the about page and help page
        WebBrowserAbout.DocumentStream = System.Reflection.Assembly.GetAssembly(Me.GetType).GetManifestResourceStream("FeatureCodesConvert.HTMLPageAbout.htm")
        WebBrowserHelp.DocumentStream = System.Reflection.Assembly.GetAssembly(Me.GetType).GetManifestResourceStream("FeatureCodesConvert.HTMLPageHelp.htm")

        ' These controls stay disabled until TextBoxInput_TextChanged finds that the typed input
        ' file exists.
        TextBoxOutINI.Enabled = False
        ButtonOutputFile.Enabled = False
        ButtonProcess.Enabled = False
        ButtonSetOutput.Enabled = False
        ' LoadMapping runs before WriteMapping, so the file shown in the Mapping tab is written
        ' after the mapping is loaded.
        LoadMapping(WINFORM)
        Dim tempfile As String
        ' GetTempFileName returns a full path, so Combine yields that path, and appending ".txt"
        ' lets the browser display the copy as text.
        tempfile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetTempFileName) + ".txt"
        WriteMapping(tempfile, WINFORM)
        WebBrowserMapping.Navigate("file:///" & tempfile)
        wlog.Display(WebBrowserLog)
        Return
    End Sub

    Private Sub ButtonInputFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInputFile.Click
        With OpenFileDialog1
            .FileName = TextBoxInput.Text
            .CheckFileExists = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBoxInput.Text = .FileName

                ' The default output keeps the input's folder and base name with an .ini
                ' extension, for example C:\data\codes.csv becomes C:\data\codes.ini.
                TextBoxOutINI.Text = IO.Path.Combine(IO.Path.GetDirectoryName(.FileName), _
                        IO.Path.GetFileNameWithoutExtension(.FileName)) + ".ini"

                ToolStripStatusLabel1.Text = "Ready"
            End If
        End With
        Return
    End Sub

    ''' <summary>
    ''' Resets the output name to the default derived from the input. An invalid input path makes
    ''' FileInfo throw, and the catch reports that in the status bar.
    ''' </summary>
    Private Sub ButtonSetOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetOutput.Click
        Try
            Dim FI As IO.FileInfo
            FI = New IO.FileInfo(TextBoxInput.Text)
            If FI.Exists Then
                TextBoxOutINI.Text = IO.Path.Combine(IO.Path.GetDirectoryName(FI.FullName), _
                        IO.Path.GetFileNameWithoutExtension(FI.FullName)) + ".ini"
            Else
                ToolStripStatusLabel1.Text = "Input file does not exist."
            End If
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Input file path is invalid. Reason: " + ex.Message
        End Try
    End Sub

    Private Sub ButtonOutputFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOutputFile.Click
        With SaveFileDialog1
            ' The dialog opens on the current output name, and cancelling leaves that name
            ' unchanged.
            .FileName = TextBoxOutINI.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBoxOutINI.Text = .FileName
            End If
        End With
        Return
    End Sub

    Private Sub ButtonProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonProcess.Click
        Dim InFileName As String = ""
        Dim OutFileName As String = ""

        ' A blank or whitespace-only input is rejected before GetFullPath, which would throw on an
        ' empty string.
        If TextBoxInput.Text.Trim = "" Then
            ToolStripStatusLabel1.Text = "No input file specified."
            Return
        End If

        'Clear previous output
        Try
            ' Clearing the previous output is best effort, and any failure here does not stop
            ' processing.
            WebBrowserOutput.DocumentStream = System.Reflection.Assembly.GetAssembly(Me.GetType).GetManifestResourceStream("FeatureCodesConvert.HTMLPageClear.htm")
        Catch ex As Exception

        End Try

        'Validate input and output key files
        Try
            ' GetFullPath resolves a relative name against the current directory and throws on
            ' malformed paths.
            InFileName = IO.Path.GetFullPath(TextBoxInput.Text)
        Catch ex As Exception
            wlog.WriteLine("Input file path is invalid.", ex)
            ToolStripStatusLabel1.Text = "Input file path is invalid. Reason: " + ex.Message
            Return
        End Try

        Try
            Dim TmpFI As New IO.FileInfo(InFileName)
            If Not TmpFI.Exists Then
                wlog.WriteLine("Input file """ & TmpFI.FullName & """ does not exist. ", Nothing)
                ToolStripStatusLabel1.Text = "Input file """ & TmpFI.FullName & """ does not exist."
                Return
            End If

            ' The output path is not checked here, so an invalid name throws into the outer Catch.
            Dim OutFI As New IO.FileInfo(TextBoxOutINI.Text)

            ' The cursor is reset after the Try block, and the Catch reports errors, so a failed
            ' conversion still restores it.
            Me.Cursor = Cursors.WaitCursor

            DoConvert(TmpFI, OutFI, WINFORM)
            Dim tempfile As String

            'display the log
            tempfile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetTempFileName) + ".txt"
            ' The log is copied to its own temp file so the browser shows a snapshot taken after
            ' this conversion.
            wlog.Copy(tempfile)
            WebBrowserLog.Navigate("file:///" & tempfile)

            'display the output file if created
            If OutFI.Exists Then
                tempfile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetTempFileName) + ".txt"
                FileCopy(OutFI.FullName, tempfile)
                WebBrowserOutput.Navigate("file:///" & tempfile)
                TabControl1.SelectedTab = TabPageOutput
            Else
                ' When no output file exists, the Log tab is shown instead so the messages
                ' explaining why are visible.
                TabControl1.SelectedTab = TabPageLog
            End If

        Catch ex As Exception
            wlog.WriteLine("Processing feature codes.", ex)
            ToolStripStatusLabel1.Text = "Error processing feature codes. Reason: " + ex.Message
        End Try
        Me.Cursor = Cursors.Default
        Return
    End Sub

    ''' <summary>
    ''' Runs on every keystroke. Partial or malformed paths throw and are swallowed, which leaves
    ''' every dependent control disabled.
    ''' </summary>
    Private Sub TextBoxInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxInput.TextChanged
        TextBoxOutINI.Enabled = False
        ButtonOutputFile.Enabled = False
        ButtonSetOutput.Enabled = False
        ButtonProcess.Enabled = False

        Try
            Dim FI As New IO.FileInfo(TextBoxInput.Text)
            If FI.Exists Then
                TextBoxOutINI.Enabled = True
                ButtonProcess.Enabled = True
                ButtonOutputFile.Enabled = True
                ButtonSetOutput.Enabled = True

                ' The default output name is filled in only when the box is empty, so an output
                ' path the user chose is kept.
                If TextBoxOutINI.Text.Trim = "" Then
                    TextBoxOutINI.Text = IO.Path.Combine(IO.Path.GetDirectoryName(FI.FullName), _
                            IO.Path.GetFileNameWithoutExtension(FI.FullName)) + ".ini"
                End If

                Dim tempfile As String
                tempfile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetTempFileName) + ".txt"
                ' The input is previewed through a temp copy rather than the original file.
                FileCopy(TextBoxInput.Text, tempfile)
                WebBrowserInput.Navigate("file:///" & tempfile)
            End If
        Catch
        End Try
        Return
    End Sub

    Private Sub TextBoxInput_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInput.Validated
        Try
            Dim FI As New IO.FileInfo(TextBoxInput.Text)
            ' Replaces the text with the full path. This raises TextChanged again, which re-checks
            ' existence and refreshes the preview.
            TextBoxInput.Text = FI.FullName
            Dim FI2 As New IO.FileInfo(TextBoxInput.Text)
            If FI2.Exists Then
                Dim tempfile As String
                tempfile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetTempFileName) + ".txt"
                FileCopy(TextBoxInput.Text, tempfile)
                WebBrowserInput.Navigate("file:///" & tempfile)
            End If
        Catch
        End Try
        Return
    End Sub

    Private Sub ButtonCreateMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreateMap.Click
        Dim msg As String
        With SaveFileDialogMap
            ' The instructions use SaveFileDialogMap's current FileName, taken before the dialog
            ' is shown in this call.
            msg = "After creating the Symbol Mapping file:" + vbLf + vbLf + _
                    "      1) Edit the file as required." + vbLf + _
                    "      2) Name the file """ + .FileName + ".xml""" + vbLf + _
                    "      3) Copy the file to the application folder." + vbLf + _
                    "      4) Permissions may be required to copy."
            MsgBox(msg, MsgBoxStyle.OkOnly, "How to use Custom Mapping File")

            ' The save dialog opens in the user's Documents folder, and the mapping is written
            ' only if the user confirms a file name.
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                WriteMapping(.FileName, WINFORM)
            End If
        End With
    End Sub
End Class
#End If
