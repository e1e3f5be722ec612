<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TerminalPage = New System.Windows.Forms.TabPage
        Me.lblEditMode = New System.Windows.Forms.Label
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.cmbDataBits = New System.Windows.Forms.ComboBox
        Me.cmbParity = New System.Windows.Forms.ComboBox
        Me.cmbBaudRates = New System.Windows.Forms.ComboBox
        Me.cmbComPorts = New System.Windows.Forms.ComboBox
        Me.rtbDisplay = New System.Windows.Forms.RichTextBox
        Me.UpDownTab = New System.Windows.Forms.TabPage
        Me.lblSelectPrm = New System.Windows.Forms.Label
        Me.cmbSelectPrm = New System.Windows.Forms.ComboBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radDownLoad = New System.Windows.Forms.RadioButton
        Me.radUpLoad = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txtFilename = New System.Windows.Forms.TextBox
        Me.cmdStartLoad = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ComControl = New System.IO.Ports.SerialPort(Me.components)
        Me.DelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripStop = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.DataTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tsbF2Stop = New System.Windows.Forms.ToolStripButton
        Me.tsbF3List = New System.Windows.Forms.ToolStripButton
        Me.tsbF4Pause = New System.Windows.Forms.ToolStripButton
        Me.tsbF5Clear = New System.Windows.Forms.ToolStripButton
        Me.tsbF6Reset = New System.Windows.Forms.ToolStripButton
        Me.tsbF7Run = New System.Windows.Forms.ToolStripButton
        Me.tsbSetTime = New System.Windows.Forms.ToolStripButton
        Me.ToolStop = New System.Windows.Forms.ToolStripMenuItem
        Me.F3ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F4PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F2StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.F3ListToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.F4PauseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl.SuspendLayout()
        Me.TerminalPage.SuspendLayout()
        Me.UpDownTab.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TerminalPage)
        Me.TabControl.Controls.Add(Me.UpDownTab)
        Me.TabControl.Location = New System.Drawing.Point(5, 42)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(824, 451)
        Me.TabControl.TabIndex = 0
        '
        'TerminalPage
        '
        Me.TerminalPage.Controls.Add(Me.lblEditMode)
        Me.TerminalPage.Controls.Add(Me.cmdConnect)
        Me.TerminalPage.Controls.Add(Me.cmbDataBits)
        Me.TerminalPage.Controls.Add(Me.cmbParity)
        Me.TerminalPage.Controls.Add(Me.cmbBaudRates)
        Me.TerminalPage.Controls.Add(Me.cmbComPorts)
        Me.TerminalPage.Controls.Add(Me.rtbDisplay)
        Me.TerminalPage.Location = New System.Drawing.Point(4, 22)
        Me.TerminalPage.Name = "TerminalPage"
        Me.TerminalPage.Padding = New System.Windows.Forms.Padding(3)
        Me.TerminalPage.Size = New System.Drawing.Size(816, 425)
        Me.TerminalPage.TabIndex = 0
        Me.TerminalPage.Text = "Terminal"
        Me.TerminalPage.UseVisualStyleBackColor = True
        '
        'lblEditMode
        '
        Me.lblEditMode.BackColor = System.Drawing.Color.Red
        Me.lblEditMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEditMode.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblEditMode.Location = New System.Drawing.Point(14, 205)
        Me.lblEditMode.Name = "lblEditMode"
        Me.lblEditMode.Size = New System.Drawing.Size(85, 43)
        Me.lblEditMode.TabIndex = 2
        Me.lblEditMode.Text = "On-Line Edit Mode"
        Me.lblEditMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblEditMode.Visible = False
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(18, 150)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(81, 32)
        Me.cmdConnect.TabIndex = 0
        Me.cmdConnect.Text = "Connect"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'cmbDataBits
        '
        Me.cmbDataBits.FormattingEnabled = True
        Me.cmbDataBits.Items.AddRange(New Object() {"7", "8"})
        Me.cmbDataBits.Location = New System.Drawing.Point(6, 110)
        Me.cmbDataBits.Name = "cmbDataBits"
        Me.cmbDataBits.Size = New System.Drawing.Size(109, 21)
        Me.cmbDataBits.TabIndex = 4
        Me.cmbDataBits.Text = "Select Data Bits"
        '
        'cmbParity
        '
        Me.cmbParity.FormattingEnabled = True
        Me.cmbParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cmbParity.Location = New System.Drawing.Point(6, 83)
        Me.cmbParity.Name = "cmbParity"
        Me.cmbParity.Size = New System.Drawing.Size(109, 21)
        Me.cmbParity.TabIndex = 3
        Me.cmbParity.Text = "Select Parity"
        '
        'cmbBaudRates
        '
        Me.cmbBaudRates.FormattingEnabled = True
        Me.cmbBaudRates.Items.AddRange(New Object() {"1200", "2400", "4800", "7200", "9600", "19200", "38400", "57600", "115200"})
        Me.cmbBaudRates.Location = New System.Drawing.Point(6, 56)
        Me.cmbBaudRates.Name = "cmbBaudRates"
        Me.cmbBaudRates.Size = New System.Drawing.Size(109, 21)
        Me.cmbBaudRates.TabIndex = 2
        Me.cmbBaudRates.Text = "Select Baud"
        '
        'cmbComPorts
        '
        Me.cmbComPorts.FormattingEnabled = True
        Me.cmbComPorts.Location = New System.Drawing.Point(6, 29)
        Me.cmbComPorts.Name = "cmbComPorts"
        Me.cmbComPorts.Size = New System.Drawing.Size(109, 21)
        Me.cmbComPorts.TabIndex = 1
        '
        'rtbDisplay
        '
        Me.rtbDisplay.Enabled = False
        Me.rtbDisplay.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbDisplay.ImeMode = System.Windows.Forms.ImeMode.AlphaFull
        Me.rtbDisplay.Location = New System.Drawing.Point(121, 6)
        Me.rtbDisplay.MaxLength = 1000000
        Me.rtbDisplay.Name = "rtbDisplay"
        Me.rtbDisplay.Size = New System.Drawing.Size(689, 413)
        Me.rtbDisplay.TabIndex = 0
        Me.rtbDisplay.Text = ""
        '
        'UpDownTab
        '
        Me.UpDownTab.Controls.Add(Me.lblSelectPrm)
        Me.UpDownTab.Controls.Add(Me.cmbSelectPrm)
        Me.UpDownTab.Controls.Add(Me.cmdBrowse)
        Me.UpDownTab.Controls.Add(Me.GroupBox1)
        Me.UpDownTab.Controls.Add(Me.Label1)
        Me.UpDownTab.Controls.Add(Me.CheckBox1)
        Me.UpDownTab.Controls.Add(Me.txtFilename)
        Me.UpDownTab.Controls.Add(Me.cmdStartLoad)
        Me.UpDownTab.Location = New System.Drawing.Point(4, 22)
        Me.UpDownTab.Name = "UpDownTab"
        Me.UpDownTab.Size = New System.Drawing.Size(816, 425)
        Me.UpDownTab.TabIndex = 2
        Me.UpDownTab.Text = "Upload/Download"
        Me.UpDownTab.UseVisualStyleBackColor = True
        '
        'lblSelectPrm
        '
        Me.lblSelectPrm.AutoSize = True
        Me.lblSelectPrm.Location = New System.Drawing.Point(210, 33)
        Me.lblSelectPrm.Name = "lblSelectPrm"
        Me.lblSelectPrm.Size = New System.Drawing.Size(116, 13)
        Me.lblSelectPrm.TabIndex = 7
        Me.lblSelectPrm.Text = "Select PRM to Upload:"
        Me.lblSelectPrm.Visible = False
        '
        'cmbSelectPrm
        '
        Me.cmbSelectPrm.FormattingEnabled = True
        Me.cmbSelectPrm.Location = New System.Drawing.Point(213, 49)
        Me.cmbSelectPrm.Name = "cmbSelectPrm"
        Me.cmbSelectPrm.Size = New System.Drawing.Size(78, 21)
        Me.cmbSelectPrm.TabIndex = 6
        Me.cmbSelectPrm.Visible = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(293, 137)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(63, 23)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radDownLoad)
        Me.GroupBox1.Controls.Add(Me.radUpLoad)
        Me.GroupBox1.Location = New System.Drawing.Point(31, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 72)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transfer Type:"
        '
        'radDownLoad
        '
        Me.radDownLoad.AutoSize = True
        Me.radDownLoad.Checked = True
        Me.radDownLoad.Location = New System.Drawing.Point(6, 42)
        Me.radDownLoad.Name = "radDownLoad"
        Me.radDownLoad.Size = New System.Drawing.Size(126, 17)
        Me.radDownLoad.TabIndex = 1
        Me.radDownLoad.TabStop = True
        Me.radDownLoad.Text = "Download (To Copro)"
        Me.radDownLoad.UseVisualStyleBackColor = True
        '
        'radUpLoad
        '
        Me.radUpLoad.AutoSize = True
        Me.radUpLoad.Location = New System.Drawing.Point(6, 19)
        Me.radUpLoad.Name = "radUpLoad"
        Me.radUpLoad.Size = New System.Drawing.Size(122, 17)
        Me.radUpLoad.TabIndex = 0
        Me.radUpLoad.Text = "Upload (From Copro)"
        Me.radUpLoad.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "File Name:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(33, 176)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(144, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Include REM Statements"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(33, 139)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(254, 20)
        Me.txtFilename.TabIndex = 1
        '
        'cmdStartLoad
        '
        Me.cmdStartLoad.Enabled = False
        Me.cmdStartLoad.Location = New System.Drawing.Point(189, 168)
        Me.cmdStartLoad.Name = "cmdStartLoad"
        Me.cmdStartLoad.Size = New System.Drawing.Size(98, 31)
        Me.cmdStartLoad.TabIndex = 0
        Me.cmdStartLoad.Text = "Start Download"
        Me.cmdStartLoad.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Coprocessor Files (*.welteza) |*.welteza"
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'ToolStripStop
        '
        Me.ToolStripStop.Name = "ToolStripStop"
        Me.ToolStripStop.Size = New System.Drawing.Size(70, 22)
        Me.ToolStripStop.Text = "F2 - Stop"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(105, 22)
        Me.ToolStripLabel1.Text = "ToolStripLabel1"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "Coprocessor Files (*.welteza) |*.welteza"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbF2Stop, Me.tsbF3List, Me.tsbF4Pause, Me.tsbF5Clear, Me.tsbF6Reset, Me.tsbF7Run, Me.tsbSetTime})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(829, 39)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'DataTimer
        '
        Me.DataTimer.Interval = 5
        '
        'tsbF2Stop
        '
        Me.tsbF2Stop.Image = CType(resources.GetObject("tsbF2Stop.Image"), System.Drawing.Image)
        Me.tsbF2Stop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbF2Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbF2Stop.Name = "tsbF2Stop"
        Me.tsbF2Stop.Size = New System.Drawing.Size(90, 36)
        Me.tsbF2Stop.Text = "F2 - Stop"
        '
        'tsbF3List
        '
        Me.tsbF3List.Image = CType(resources.GetObject("tsbF3List.Image"), System.Drawing.Image)
        Me.tsbF3List.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbF3List.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbF3List.Name = "tsbF3List"
        Me.tsbF3List.Size = New System.Drawing.Size(84, 36)
        Me.tsbF3List.Text = "F3 - List"
        '
        'tsbF4Pause
        '
        Me.tsbF4Pause.Image = My.Resources.pause_icon_small_
        Me.tsbF4Pause.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbF4Pause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbF4Pause.Name = "tsbF4Pause"
        Me.tsbF4Pause.Size = New System.Drawing.Size(97, 36)
        Me.tsbF4Pause.Tag = "Pause"
        Me.tsbF4Pause.Text = "F4 - Pause"
        '
        'tsbF5Clear
        '
        Me.tsbF5Clear.Image = CType(resources.GetObject("tsbF5Clear.Image"), System.Drawing.Image)
        Me.tsbF5Clear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbF5Clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbF5Clear.Name = "tsbF5Clear"
        Me.tsbF5Clear.Size = New System.Drawing.Size(93, 36)
        Me.tsbF5Clear.Text = "F5 - Clear"
        '
        'tsbF6Reset
        '
        Me.tsbF6Reset.Image = CType(resources.GetObject("tsbF6Reset.Image"), System.Drawing.Image)
        Me.tsbF6Reset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbF6Reset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbF6Reset.Name = "tsbF6Reset"
        Me.tsbF6Reset.Size = New System.Drawing.Size(94, 36)
        Me.tsbF6Reset.Text = "F6 - Reset"
        '
        'tsbF7Run
        '
        Me.tsbF7Run.Image = CType(resources.GetObject("tsbF7Run.Image"), System.Drawing.Image)
        Me.tsbF7Run.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbF7Run.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbF7Run.Name = "tsbF7Run"
        Me.tsbF7Run.Size = New System.Drawing.Size(87, 36)
        Me.tsbF7Run.Text = "F7 - Run"
        Me.tsbF7Run.ToolTipText = "Execute selected program"
        '
        'tsbSetTime
        '
        Me.tsbSetTime.Image = CType(resources.GetObject("tsbSetTime.Image"), System.Drawing.Image)
        Me.tsbSetTime.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSetTime.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSetTime.Name = "tsbSetTime"
        Me.tsbSetTime.Size = New System.Drawing.Size(141, 36)
        Me.tsbSetTime.Text = "F8 - Set Time/Date"
        Me.tsbSetTime.ToolTipText = "Set Time/Date from PC Time"
        '
        'ToolStop
        '
        Me.ToolStop.Image = CType(resources.GetObject("ToolStop.Image"), System.Drawing.Image)
        Me.ToolStop.Name = "ToolStop"
        Me.ToolStop.ShortcutKeyDisplayString = "F2"
        Me.ToolStop.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ToolStop.Size = New System.Drawing.Size(82, 20)
        Me.ToolStop.Text = "F2 - Stop"
        '
        'F3ListToolStripMenuItem
        '
        Me.F3ListToolStripMenuItem.Image = CType(resources.GetObject("F3ListToolStripMenuItem.Image"), System.Drawing.Image)
        Me.F3ListToolStripMenuItem.Name = "F3ListToolStripMenuItem"
        Me.F3ListToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.F3ListToolStripMenuItem.Text = "F3 - List"
        '
        'F4PauseToolStripMenuItem
        '
        Me.F4PauseToolStripMenuItem.Image = My.Resources.pause_icon_small_
        Me.F4PauseToolStripMenuItem.Name = "F4PauseToolStripMenuItem"
        Me.F4PauseToolStripMenuItem.Size = New System.Drawing.Size(89, 20)
        Me.F4PauseToolStripMenuItem.Text = "F4 - Pause"
        '
        'F2StopToolStripMenuItem
        '
        Me.F2StopToolStripMenuItem.Image = CType(resources.GetObject("F2StopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.F2StopToolStripMenuItem.Name = "F2StopToolStripMenuItem"
        Me.F2StopToolStripMenuItem.Size = New System.Drawing.Size(82, 20)
        Me.F2StopToolStripMenuItem.Text = "F2 - Stop"
        '
        'F3ListToolStripMenuItem1
        '
        Me.F3ListToolStripMenuItem1.Image = CType(resources.GetObject("F3ListToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.F3ListToolStripMenuItem1.Name = "F3ListToolStripMenuItem1"
        Me.F3ListToolStripMenuItem1.Size = New System.Drawing.Size(76, 20)
        Me.F3ListToolStripMenuItem1.Text = "F3 - List"
        '
        'F4PauseToolStripMenuItem1
        '
        Me.F4PauseToolStripMenuItem1.Image = My.Resources.pause_icon_small_
        Me.F4PauseToolStripMenuItem1.Name = "F4PauseToolStripMenuItem1"
        Me.F4PauseToolStripMenuItem1.Size = New System.Drawing.Size(89, 20)
        Me.F4PauseToolStripMenuItem1.Text = "F4 - Pause"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(829, 518)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Main"
        Me.Text = "WELTEZA Commander"
        Me.TabControl.ResumeLayout(False)
        Me.TerminalPage.ResumeLayout(False)
        Me.UpDownTab.ResumeLayout(False)
        Me.UpDownTab.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TerminalPage As System.Windows.Forms.TabPage
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ComControl As System.IO.Ports.SerialPort
    Friend WithEvents DelayTimer As System.Windows.Forms.Timer
    Friend WithEvents UpDownTab As System.Windows.Forms.TabPage
    Friend WithEvents ToolStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rtbDisplay As System.Windows.Forms.RichTextBox
    Friend WithEvents cmbComPorts As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaudRates As System.Windows.Forms.ComboBox
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents lblEditMode As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents cmdStartLoad As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radDownLoad As System.Windows.Forms.RadioButton
    Friend WithEvents radUpLoad As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents F3ListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F4PauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F2StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F3ListToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F4PauseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStop As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblSelectPrm As System.Windows.Forms.Label
    Friend WithEvents cmbSelectPrm As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbF2Stop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbF3List As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbF4Pause As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbF5Clear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbF6Reset As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataTimer As System.Windows.Forms.Timer
    Friend WithEvents tsbF7Run As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSetTime As System.Windows.Forms.ToolStripButton
    Private ttConnect As System.Windows.Forms.ToolTip

End Class
