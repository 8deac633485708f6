#If Not CONFIG = "Console" Then
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainForm))
        Me.ButtonSetOutput = New System.Windows.Forms.Button
        Me.ButtonInputFile = New System.Windows.Forms.Button
        Me.ButtonOutputFile = New System.Windows.Forms.Button
        Me.TextBoxOutINI = New System.Windows.Forms.TextBox
        Me.TextBoxInput = New System.Windows.Forms.TextBox
        Me.ButtonProcess = New System.Windows.Forms.Button
        Me.ButtonCreateMap = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageInput = New System.Windows.Forms.TabPage
        Me.WebBrowserInput = New System.Windows.Forms.WebBrowser
        Me.TabPageOutput = New System.Windows.Forms.TabPage
        Me.WebBrowserOutput = New System.Windows.Forms.WebBrowser
        Me.TabPageMapping = New System.Windows.Forms.TabPage
        Me.WebBrowserMapping = New System.Windows.Forms.WebBrowser
        Me.TabPageLog = New System.Windows.Forms.TabPage
        Me.WebBrowserLog = New System.Windows.Forms.WebBrowser
        Me.TabPageHelp = New System.Windows.Forms.TabPage
        Me.WebBrowserHelp = New System.Windows.Forms.WebBrowser
        Me.TabPageAbout = New System.Windows.Forms.TabPage
        Me.WebBrowserAbout = New System.Windows.Forms.WebBrowser
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SaveFileDialogMap = New System.Windows.Forms.SaveFileDialog
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageInput.SuspendLayout()
        Me.TabPageOutput.SuspendLayout()
        Me.TabPageMapping.SuspendLayout()
        Me.TabPageLog.SuspendLayout()
        Me.TabPageHelp.SuspendLayout()
        Me.TabPageAbout.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonSetOutput
        '
        Me.ButtonSetOutput.Location = New System.Drawing.Point(7, 36)
        Me.ButtonSetOutput.Name = "ButtonSetOutput"
        Me.ButtonSetOutput.Size = New System.Drawing.Size(78, 23)
        Me.ButtonSetOutput.TabIndex = 3
        Me.ButtonSetOutput.Text = "Output INI"
        Me.ButtonSetOutput.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.ButtonSetOutput, "Set SDMS INI output file path based on CAiCE input table path.")
        Me.ButtonSetOutput.UseVisualStyleBackColor = True
        '
        'ButtonInputFile
        '
        Me.ButtonInputFile.Location = New System.Drawing.Point(7, 6)
        Me.ButtonInputFile.Name = "ButtonInputFile"
        Me.ButtonInputFile.Size = New System.Drawing.Size(78, 23)
        Me.ButtonInputFile.TabIndex = 1
        Me.ButtonInputFile.Text = "Input TBL"
        Me.ButtonInputFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.ButtonInputFile, "Browse for CAiCE TBL file to convert to SDMS INI format.")
        Me.ButtonInputFile.UseVisualStyleBackColor = True
        '
        'ButtonOutputFile
        '
        Me.ButtonOutputFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOutputFile.Location = New System.Drawing.Point(653, 37)
        Me.ButtonOutputFile.Name = "ButtonOutputFile"
        Me.ButtonOutputFile.Size = New System.Drawing.Size(24, 20)
        Me.ButtonOutputFile.TabIndex = 4
        Me.ButtonOutputFile.Text = "..."
        Me.ToolTip1.SetToolTip(Me.ButtonOutputFile, "Browse to output.")
        Me.ButtonOutputFile.UseVisualStyleBackColor = True
        '
        'TextBoxOutINI
        '
        Me.TextBoxOutINI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxOutINI.Location = New System.Drawing.Point(91, 37)
        Me.TextBoxOutINI.Name = "TextBoxOutINI"
        Me.TextBoxOutINI.Size = New System.Drawing.Size(557, 20)
        Me.TextBoxOutINI.TabIndex = 4
        '
        'TextBoxInput
        '
        Me.TextBoxInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxInput.Location = New System.Drawing.Point(91, 8)
        Me.TextBoxInput.Name = "TextBoxInput"
        Me.TextBoxInput.Size = New System.Drawing.Size(557, 20)
        Me.TextBoxInput.TabIndex = 2
        '
        'ButtonProcess
        '
        Me.ButtonProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonProcess.ForeColor = System.Drawing.Color.Green
        Me.ButtonProcess.Location = New System.Drawing.Point(599, 64)
        Me.ButtonProcess.Name = "ButtonProcess"
        Me.ButtonProcess.Size = New System.Drawing.Size(78, 23)
        Me.ButtonProcess.TabIndex = 5
        Me.ButtonProcess.Text = "Convert"
        Me.ButtonProcess.UseVisualStyleBackColor = True
        '
        'ButtonCreateMap
        '
        Me.ButtonCreateMap.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ButtonCreateMap.Location = New System.Drawing.Point(7, 64)
        Me.ButtonCreateMap.Name = "ButtonCreateMap"
        Me.ButtonCreateMap.Size = New System.Drawing.Size(78, 23)
        Me.ButtonCreateMap.TabIndex = 6
        Me.ButtonCreateMap.Text = "Create Map"
        Me.ToolTip1.SetToolTip(Me.ButtonCreateMap, "Create XML symbology mapping for customized conversions.")
        Me.ButtonCreateMap.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "TBL Files|*.tbl|All Files|*.*"
        Me.OpenFileDialog1.Title = "Open CAiCE TBL Input Data"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 470)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(684, 22)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel1.Text = "Ready"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageInput)
        Me.TabControl1.Controls.Add(Me.TabPageOutput)
        Me.TabControl1.Controls.Add(Me.TabPageMapping)
        Me.TabControl1.Controls.Add(Me.TabPageLog)
        Me.TabControl1.Controls.Add(Me.TabPageHelp)
        Me.TabControl1.Controls.Add(Me.TabPageAbout)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 97)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(684, 373)
        Me.TabControl1.TabIndex = 19
        '
        'TabPageInput
        '
        Me.TabPageInput.Controls.Add(Me.WebBrowserInput)
        Me.TabPageInput.Location = New System.Drawing.Point(4, 22)
        Me.TabPageInput.Name = "TabPageInput"
        Me.TabPageInput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageInput.Size = New System.Drawing.Size(676, 347)
        Me.TabPageInput.TabIndex = 0
        Me.TabPageInput.Text = "Input"
        Me.TabPageInput.UseVisualStyleBackColor = True
        '
        'WebBrowserInput
        '
        Me.WebBrowserInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserInput.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowserInput.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowserInput.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserInput.Name = "WebBrowserInput"
        Me.WebBrowserInput.Size = New System.Drawing.Size(670, 341)
        Me.WebBrowserInput.TabIndex = 0
        '
        'TabPageOutput
        '
        Me.TabPageOutput.Controls.Add(Me.WebBrowserOutput)
        Me.TabPageOutput.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOutput.Name = "TabPageOutput"
        Me.TabPageOutput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOutput.Size = New System.Drawing.Size(676, 347)
        Me.TabPageOutput.TabIndex = 1
        Me.TabPageOutput.Text = "Output"
        Me.TabPageOutput.UseVisualStyleBackColor = True
        '
        'WebBrowserOutput
        '
        Me.WebBrowserOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserOutput.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowserOutput.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserOutput.Name = "WebBrowserOutput"
        Me.WebBrowserOutput.Size = New System.Drawing.Size(670, 341)
        Me.WebBrowserOutput.TabIndex = 0
        '
        'TabPageMapping
        '
        Me.TabPageMapping.Controls.Add(Me.WebBrowserMapping)
        Me.TabPageMapping.Location = New System.Drawing.Point(4, 22)
        Me.TabPageMapping.Name = "TabPageMapping"
        Me.TabPageMapping.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMapping.Size = New System.Drawing.Size(676, 347)
        Me.TabPageMapping.TabIndex = 5
        Me.TabPageMapping.Text = "Mapping"
        Me.TabPageMapping.UseVisualStyleBackColor = True
        '
        'WebBrowserMapping
        '
        Me.WebBrowserMapping.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserMapping.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowserMapping.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserMapping.Name = "WebBrowserMapping"
        Me.WebBrowserMapping.Size = New System.Drawing.Size(670, 341)
        Me.WebBrowserMapping.TabIndex = 1
        '
        'TabPageLog
        '
        Me.TabPageLog.Controls.Add(Me.WebBrowserLog)
        Me.TabPageLog.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLog.Name = "TabPageLog"
        Me.TabPageLog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLog.Size = New System.Drawing.Size(676, 347)
        Me.TabPageLog.TabIndex = 3
        Me.TabPageLog.Text = "Log"
        Me.TabPageLog.UseVisualStyleBackColor = True
        '
        'WebBrowserLog
        '
        Me.WebBrowserLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserLog.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowserLog.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserLog.Name = "WebBrowserLog"
        Me.WebBrowserLog.Size = New System.Drawing.Size(670, 341)
        Me.WebBrowserLog.TabIndex = 0
        '
        'TabPageHelp
        '
        Me.TabPageHelp.Controls.Add(Me.WebBrowserHelp)
        Me.TabPageHelp.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHelp.Name = "TabPageHelp"
        Me.TabPageHelp.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageHelp.Size = New System.Drawing.Size(676, 347)
        Me.TabPageHelp.TabIndex = 6
        Me.TabPageHelp.Text = "Help"
        Me.TabPageHelp.UseVisualStyleBackColor = True
        '
        'WebBrowserHelp
        '
        Me.WebBrowserHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserHelp.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowserHelp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserHelp.Name = "WebBrowserHelp"
        Me.WebBrowserHelp.Size = New System.Drawing.Size(670, 341)
        Me.WebBrowserHelp.TabIndex = 1
        '
        'TabPageAbout
        '
        Me.TabPageAbout.Controls.Add(Me.WebBrowserAbout)
        Me.TabPageAbout.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAbout.Name = "TabPageAbout"
        Me.TabPageAbout.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAbout.Size = New System.Drawing.Size(676, 347)
        Me.TabPageAbout.TabIndex = 4
        Me.TabPageAbout.Text = "About"
        Me.TabPageAbout.UseVisualStyleBackColor = True
        '
        'WebBrowserAbout
        '
        Me.WebBrowserAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserAbout.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowserAbout.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserAbout.Name = "WebBrowserAbout"
        Me.WebBrowserAbout.Size = New System.Drawing.Size(670, 341)
        Me.WebBrowserAbout.TabIndex = 0
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "ini"
        Me.SaveFileDialog1.Filter = "SDMS INI|*.ini|All Files|*.*"
        Me.SaveFileDialog1.Title = "Save output to File"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonProcess)
        Me.Panel1.Controls.Add(Me.TextBoxInput)
        Me.Panel1.Controls.Add(Me.TextBoxOutINI)
        Me.Panel1.Controls.Add(Me.ButtonCreateMap)
        Me.Panel1.Controls.Add(Me.ButtonOutputFile)
        Me.Panel1.Controls.Add(Me.ButtonInputFile)
        Me.Panel1.Controls.Add(Me.ButtonSetOutput)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(684, 97)
        Me.Panel1.TabIndex = 20
        '
        'SaveFileDialogMap
        '
        Me.SaveFileDialogMap.DefaultExt = "xml"
        Me.SaveFileDialogMap.FileName = "FeatureCodesConvertMapping"
        Me.SaveFileDialogMap.Filter = "XML Map File|*.xml|All Files|*.*"
        Me.SaveFileDialogMap.Title = "Save XML Map File (Must be placed in application folder)"
        '
        'frmMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 492)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 530)
        Me.Name = "frmMainForm"
        Me.Text = "Feature Codes Convert"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageInput.ResumeLayout(False)
        Me.TabPageOutput.ResumeLayout(False)
        Me.TabPageMapping.ResumeLayout(False)
        Me.TabPageLog.ResumeLayout(False)
        Me.TabPageHelp.ResumeLayout(False)
        Me.TabPageAbout.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonSetOutput As System.Windows.Forms.Button
    Friend WithEvents ButtonInputFile As System.Windows.Forms.Button
    Friend WithEvents ButtonOutputFile As System.Windows.Forms.Button
    Friend WithEvents TextBoxOutINI As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxInput As System.Windows.Forms.TextBox
    Friend WithEvents ButtonProcess As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateMap As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageInput As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowserInput As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPageOutput As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowserOutput As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPageLog As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowserLog As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPageAbout As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowserAbout As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPageMapping As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowserMapping As System.Windows.Forms.WebBrowser
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPageHelp As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowserHelp As System.Windows.Forms.WebBrowser
    Friend WithEvents SaveFileDialogMap As System.Windows.Forms.SaveFileDialog
End Class
#End If
