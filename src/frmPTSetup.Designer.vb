<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPTSetup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            Static fTerminateCalled As Boolean
            If Not fTerminateCalled Then
                fTerminateCalled = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents txtSystemName As System.Windows.Forms.TextBox
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents _Command1_1 As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents _lblSlavePath_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents Command1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblSlavePath As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPTSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtBaseChannel = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtSystemName = New System.Windows.Forms.TextBox
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me._Command1_1 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me._lblSlavePath_1 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.Command1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblSlavePath = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtSystemLoc = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtsmtpserver = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtReturnAddress = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtpword = New System.Windows.Forms.TextBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkUseAutoReset = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtResetPeriodInHours = New System.Windows.Forms.TextBox
        Me.MainMenu1.SuspendLayout()
        CType(Me.Command1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSlavePath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtBaseChannel
        '
        Me.txtBaseChannel.AcceptsReturn = True
        Me.txtBaseChannel.BackColor = System.Drawing.SystemColors.Window
        Me.txtBaseChannel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBaseChannel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseChannel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBaseChannel.Location = New System.Drawing.Point(132, 250)
        Me.txtBaseChannel.MaxLength = 0
        Me.txtBaseChannel.Name = "txtBaseChannel"
        Me.txtBaseChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBaseChannel.Size = New System.Drawing.Size(40, 20)
        Me.txtBaseChannel.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.txtBaseChannel, "For systems with more than 24 channels, enter the base channel # for this PC")
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(510, 24)
        Me.MainMenu1.TabIndex = 12
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(37, 20)
        Me.mnuExit.Text = "Exit"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(361, 70)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(61, 21)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtSystemName
        '
        Me.txtSystemName.AcceptsReturn = True
        Me.txtSystemName.BackColor = System.Drawing.SystemColors.Window
        Me.txtSystemName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSystemName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSystemName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSystemName.Location = New System.Drawing.Point(140, 45)
        Me.txtSystemName.MaxLength = 0
        Me.txtSystemName.Name = "txtSystemName"
        Me.txtSystemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSystemName.Size = New System.Drawing.Size(201, 20)
        Me.txtSystemName.TabIndex = 6
        '
        '_Command1_1
        '
        Me._Command1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_1, CType(1, Short))
        Me._Command1_1.Location = New System.Drawing.Point(415, 383)
        Me._Command1_1.Name = "_Command1_1"
        Me._Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_1.Size = New System.Drawing.Size(25, 25)
        Me._Command1_1.TabIndex = 4
        Me._Command1_1.Text = "..."
        Me._Command1_1.UseVisualStyleBackColor = False
        Me._Command1_1.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(53, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "System Name"
        '
        '_lblSlavePath_1
        '
        Me._lblSlavePath_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSlavePath_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblSlavePath_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSlavePath_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblSlavePath_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSlavePath.SetIndex(Me._lblSlavePath_1, CType(1, Short))
        Me._lblSlavePath_1.Location = New System.Drawing.Point(31, 383)
        Me._lblSlavePath_1.Name = "_lblSlavePath_1"
        Me._lblSlavePath_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSlavePath_1.Size = New System.Drawing.Size(377, 25)
        Me._lblSlavePath_1.TabIndex = 5
        Me._lblSlavePath_1.Visible = False
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(49, 371)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(161, 21)
        Me._Label1_1.TabIndex = 3
        Me._Label1_1.Text = "Slave 2 (Computer 2) Path3"
        Me._Label1_1.Visible = False
        '
        'txtSystemLoc
        '
        Me.txtSystemLoc.AcceptsReturn = True
        Me.txtSystemLoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtSystemLoc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSystemLoc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSystemLoc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSystemLoc.Location = New System.Drawing.Point(140, 71)
        Me.txtSystemLoc.MaxLength = 0
        Me.txtSystemLoc.Name = "txtSystemLoc"
        Me.txtSystemLoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSystemLoc.Size = New System.Drawing.Size(201, 20)
        Me.txtSystemLoc.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(39, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(87, 14)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "System Location"
        '
        'txtsmtpserver
        '
        Me.txtsmtpserver.AcceptsReturn = True
        Me.txtsmtpserver.BackColor = System.Drawing.SystemColors.Window
        Me.txtsmtpserver.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsmtpserver.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsmtpserver.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsmtpserver.Location = New System.Drawing.Point(140, 123)
        Me.txtsmtpserver.MaxLength = 0
        Me.txtsmtpserver.Name = "txtsmtpserver"
        Me.txtsmtpserver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsmtpserver.Size = New System.Drawing.Size(201, 20)
        Me.txtsmtpserver.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(47, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(82, 14)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Return address"
        '
        'txtReturnAddress
        '
        Me.txtReturnAddress.AcceptsReturn = True
        Me.txtReturnAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtReturnAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReturnAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturnAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReturnAddress.Location = New System.Drawing.Point(140, 97)
        Me.txtReturnAddress.MaxLength = 0
        Me.txtReturnAddress.Name = "txtReturnAddress"
        Me.txtReturnAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReturnAddress.Size = New System.Drawing.Size(201, 20)
        Me.txtReturnAddress.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(61, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 14)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "smtp server"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(52, 158)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 18)
        Me.CheckBox1.TabIndex = 19
        Me.CheckBox1.Text = "Enable SSL"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(158, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(57, 14)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "password"
        '
        'txtpword
        '
        Me.txtpword.AcceptsReturn = True
        Me.txtpword.BackColor = System.Drawing.SystemColors.Window
        Me.txtpword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpword.Enabled = False
        Me.txtpword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpword.Location = New System.Drawing.Point(221, 157)
        Me.txtpword.MaxLength = 0
        Me.txtpword.Name = "txtpword"
        Me.txtpword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpword.Size = New System.Drawing.Size(120, 20)
        Me.txtpword.TabIndex = 20
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(50, 190)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(189, 18)
        Me.CheckBox2.TabIndex = 22
        Me.CheckBox2.Text = "Enable Trouble Shooting File Save"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(46, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(80, 14)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Channel Offset"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(261, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(80, 14)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Channel Offset"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"0.09s", "0.19s", "0.37s", "0.74s", "1.49s"})
        Me.ComboBox1.Location = New System.Drawing.Point(158, 222)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(81, 22)
        Me.ComboBox1.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(53, 230)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(92, 14)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Recording Length"
        '
        'chkUseAutoReset
        '
        Me.chkUseAutoReset.AutoSize = True
        Me.chkUseAutoReset.Location = New System.Drawing.Point(42, 23)
        Me.chkUseAutoReset.Name = "chkUseAutoReset"
        Me.chkUseAutoReset.Size = New System.Drawing.Size(58, 18)
        Me.chkUseAutoReset.TabIndex = 28
        Me.chkUseAutoReset.Text = "Enable"
        Me.chkUseAutoReset.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(260, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 14)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Hours"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtResetPeriodInHours)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.chkUseAutoReset)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 286)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 69)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto Reset"
        '
        'txtResetPeriodInHours
        '
        Me.txtResetPeriodInHours.Location = New System.Drawing.Point(203, 20)
        Me.txtResetPeriodInHours.Name = "txtResetPeriodInHours"
        Me.txtResetPeriodInHours.Size = New System.Drawing.Size(51, 20)
        Me.txtResetPeriodInHours.TabIndex = 30
        '
        'frmPTSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(510, 433)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtBaseChannel)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtpword)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.txtReturnAddress)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtsmtpserver)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSystemLoc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtSystemName)
        Me.Controls.Add(Me._Command1_1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me._lblSlavePath_1)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 49)
        Me.Name = "frmPTSetup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "LifeTest Setup"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.Command1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSlavePath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtSystemLoc As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtsmtpserver As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtReturnAddress As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtpword As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtBaseChannel As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkUseAutoReset As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtResetPeriodInHours As System.Windows.Forms.TextBox

End Class
