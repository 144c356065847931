Partial Class IOSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IOSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuExitIO = New System.Windows.Forms.ToolStripMenuItem
        Me._Frame1_0 = New System.Windows.Forms.GroupBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me._MaxVolts_0 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_0 = New System.Windows.Forms.TextBox
        Me._MinImp_0 = New System.Windows.Forms.TextBox
        Me._MinImp_1 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_1 = New System.Windows.Forms.TextBox
        Me._MaxVolts_1 = New System.Windows.Forms.TextBox
        Me._MinImp_2 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_2 = New System.Windows.Forms.TextBox
        Me._MaxVolts_2 = New System.Windows.Forms.TextBox
        Me._MinImp_3 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_3 = New System.Windows.Forms.TextBox
        Me._MaxVolts_3 = New System.Windows.Forms.TextBox
        Me._MinImp_4 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_4 = New System.Windows.Forms.TextBox
        Me._MaxVolts_4 = New System.Windows.Forms.TextBox
        Me._MinImp_5 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_5 = New System.Windows.Forms.TextBox
        Me._MaxVolts_5 = New System.Windows.Forms.TextBox
        Me._MinImp_6 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_6 = New System.Windows.Forms.TextBox
        Me._MaxVolts_6 = New System.Windows.Forms.TextBox
        Me._MinImp_7 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_7 = New System.Windows.Forms.TextBox
        Me._MaxVolts_7 = New System.Windows.Forms.TextBox
        Me._MinImp_8 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_8 = New System.Windows.Forms.TextBox
        Me._MaxVolts_8 = New System.Windows.Forms.TextBox
        Me._MinImp_9 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_9 = New System.Windows.Forms.TextBox
        Me._MaxVolts_9 = New System.Windows.Forms.TextBox
        Me._MinImp_10 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_10 = New System.Windows.Forms.TextBox
        Me._MaxVolts_10 = New System.Windows.Forms.TextBox
        Me._MinImp_11 = New System.Windows.Forms.TextBox
        Me._MaxCurrent_11 = New System.Windows.Forms.TextBox
        Me._MaxVolts_11 = New System.Windows.Forms.TextBox
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._Combo1_11 = New System.Windows.Forms.ComboBox
        Me._Combo1_10 = New System.Windows.Forms.ComboBox
        Me._Combo1_9 = New System.Windows.Forms.ComboBox
        Me._Combo1_8 = New System.Windows.Forms.ComboBox
        Me._Combo1_0 = New System.Windows.Forms.ComboBox
        Me._Combo1_1 = New System.Windows.Forms.ComboBox
        Me._Combo1_2 = New System.Windows.Forms.ComboBox
        Me._Combo1_3 = New System.Windows.Forms.ComboBox
        Me._Combo1_4 = New System.Windows.Forms.ComboBox
        Me._Combo1_5 = New System.Windows.Forms.ComboBox
        Me._Combo1_6 = New System.Windows.Forms.ComboBox
        Me._Combo1_7 = New System.Windows.Forms.ComboBox
        Me._Label7_14 = New System.Windows.Forms.Label
        Me._Label7_12 = New System.Windows.Forms.Label
        Me._Label7_13 = New System.Windows.Forms.Label
        Me._Label7_15 = New System.Windows.Forms.Label
        Me._Label7_16 = New System.Windows.Forms.Label
        Me._Label7_17 = New System.Windows.Forms.Label
        Me._Label7_18 = New System.Windows.Forms.Label
        Me._Label7_19 = New System.Windows.Forms.Label
        Me._Label7_20 = New System.Windows.Forms.Label
        Me._Label7_21 = New System.Windows.Forms.Label
        Me._Label7_22 = New System.Windows.Forms.Label
        Me._Label7_23 = New System.Windows.Forms.Label
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog
        Me._Frame1_1 = New System.Windows.Forms.GroupBox
        Me._Combo2_7 = New System.Windows.Forms.ComboBox
        Me._Combo2_6 = New System.Windows.Forms.ComboBox
        Me._Combo2_5 = New System.Windows.Forms.ComboBox
        Me._Combo2_4 = New System.Windows.Forms.ComboBox
        Me._Combo2_0 = New System.Windows.Forms.ComboBox
        Me._Combo2_1 = New System.Windows.Forms.ComboBox
        Me._Combo2_2 = New System.Windows.Forms.ComboBox
        Me._Combo2_3 = New System.Windows.Forms.ComboBox
        Me._Combo2_8 = New System.Windows.Forms.ComboBox
        Me._Combo2_9 = New System.Windows.Forms.ComboBox
        Me._Combo2_10 = New System.Windows.Forms.ComboBox
        Me._Combo2_11 = New System.Windows.Forms.ComboBox
        Me._Label7_2 = New System.Windows.Forms.Label
        Me._Label7_1 = New System.Windows.Forms.Label
        Me._Label7_0 = New System.Windows.Forms.Label
        Me._Label7_3 = New System.Windows.Forms.Label
        Me._Label7_4 = New System.Windows.Forms.Label
        Me._Label7_5 = New System.Windows.Forms.Label
        Me._Label7_6 = New System.Windows.Forms.Label
        Me._Label7_7 = New System.Windows.Forms.Label
        Me._Label7_8 = New System.Windows.Forms.Label
        Me._Label7_9 = New System.Windows.Forms.Label
        Me._Label7_10 = New System.Windows.Forms.Label
        Me._Label7_11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Combo1 = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.Combo2 = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label7 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.MaxCurrent = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.MaxVolts = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.MinImp = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.MainMenu1.SuspendLayout()
        Me._Frame1_0.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me._Frame1_1.SuspendLayout()
        CType(Me.Combo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Combo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxVolts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExitIO})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(852, 24)
        Me.MainMenu1.TabIndex = 27
        '
        'mnuExitIO
        '
        Me.mnuExitIO.Name = "mnuExitIO"
        Me.mnuExitIO.Size = New System.Drawing.Size(37, 20)
        Me.mnuExitIO.Text = "Exit"
        '
        '_Frame1_0
        '
        Me._Frame1_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Frame1_0.Controls.Add(Me.Frame3)
        Me._Frame1_0.Controls.Add(Me.Frame2)
        Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
        Me._Frame1_0.Location = New System.Drawing.Point(331, 31)
        Me._Frame1_0.Name = "_Frame1_0"
        Me._Frame1_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_0.Size = New System.Drawing.Size(517, 363)
        Me._Frame1_0.TabIndex = 26
        Me._Frame1_0.TabStop = False
        Me._Frame1_0.Text = "Output "
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame3.Controls.Add(Me._MaxVolts_0)
        Me.Frame3.Controls.Add(Me._MaxCurrent_0)
        Me.Frame3.Controls.Add(Me._MinImp_0)
        Me.Frame3.Controls.Add(Me._MinImp_1)
        Me.Frame3.Controls.Add(Me._MaxCurrent_1)
        Me.Frame3.Controls.Add(Me._MaxVolts_1)
        Me.Frame3.Controls.Add(Me._MinImp_2)
        Me.Frame3.Controls.Add(Me._MaxCurrent_2)
        Me.Frame3.Controls.Add(Me._MaxVolts_2)
        Me.Frame3.Controls.Add(Me._MinImp_3)
        Me.Frame3.Controls.Add(Me._MaxCurrent_3)
        Me.Frame3.Controls.Add(Me._MaxVolts_3)
        Me.Frame3.Controls.Add(Me._MinImp_4)
        Me.Frame3.Controls.Add(Me._MaxCurrent_4)
        Me.Frame3.Controls.Add(Me._MaxVolts_4)
        Me.Frame3.Controls.Add(Me._MinImp_5)
        Me.Frame3.Controls.Add(Me._MaxCurrent_5)
        Me.Frame3.Controls.Add(Me._MaxVolts_5)
        Me.Frame3.Controls.Add(Me._MinImp_6)
        Me.Frame3.Controls.Add(Me._MaxCurrent_6)
        Me.Frame3.Controls.Add(Me._MaxVolts_6)
        Me.Frame3.Controls.Add(Me._MinImp_7)
        Me.Frame3.Controls.Add(Me._MaxCurrent_7)
        Me.Frame3.Controls.Add(Me._MaxVolts_7)
        Me.Frame3.Controls.Add(Me._MinImp_8)
        Me.Frame3.Controls.Add(Me._MaxCurrent_8)
        Me.Frame3.Controls.Add(Me._MaxVolts_8)
        Me.Frame3.Controls.Add(Me._MinImp_9)
        Me.Frame3.Controls.Add(Me._MaxCurrent_9)
        Me.Frame3.Controls.Add(Me._MaxVolts_9)
        Me.Frame3.Controls.Add(Me._MinImp_10)
        Me.Frame3.Controls.Add(Me._MaxCurrent_10)
        Me.Frame3.Controls.Add(Me._MaxVolts_10)
        Me.Frame3.Controls.Add(Me._MinImp_11)
        Me.Frame3.Controls.Add(Me._MaxCurrent_11)
        Me.Frame3.Controls.Add(Me._MaxVolts_11)
        Me.Frame3.Controls.Add(Me._Label1_0)
        Me.Frame3.Controls.Add(Me._Label1_1)
        Me.Frame3.Controls.Add(Me._Label1_2)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(332, 19)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(171, 333)
        Me.Frame3.TabIndex = 52
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Amplifier Limits"
        '
        '_MaxVolts_0
        '
        Me._MaxVolts_0.AcceptsReturn = True
        Me._MaxVolts_0.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_0, CType(0, Short))
        Me._MaxVolts_0.Location = New System.Drawing.Point(118, 36)
        Me._MaxVolts_0.MaxLength = 0
        Me._MaxVolts_0.Name = "_MaxVolts_0"
        Me._MaxVolts_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_0.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_0.TabIndex = 88
        Me._MaxVolts_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_0
        '
        Me._MaxCurrent_0.AcceptsReturn = True
        Me._MaxCurrent_0.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_0, CType(0, Short))
        Me._MaxCurrent_0.Location = New System.Drawing.Point(66, 36)
        Me._MaxCurrent_0.MaxLength = 0
        Me._MaxCurrent_0.Name = "_MaxCurrent_0"
        Me._MaxCurrent_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_0.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_0.TabIndex = 87
        Me._MaxCurrent_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_0
        '
        Me._MinImp_0.AcceptsReturn = True
        Me._MinImp_0.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_0, CType(0, Short))
        Me._MinImp_0.Location = New System.Drawing.Point(14, 36)
        Me._MinImp_0.MaxLength = 0
        Me._MinImp_0.Name = "_MinImp_0"
        Me._MinImp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_0.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_0.TabIndex = 86
        Me._MinImp_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_1
        '
        Me._MinImp_1.AcceptsReturn = True
        Me._MinImp_1.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_1, CType(1, Short))
        Me._MinImp_1.Location = New System.Drawing.Point(14, 60)
        Me._MinImp_1.MaxLength = 0
        Me._MinImp_1.Name = "_MinImp_1"
        Me._MinImp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_1.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_1.TabIndex = 85
        Me._MinImp_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_1
        '
        Me._MaxCurrent_1.AcceptsReturn = True
        Me._MaxCurrent_1.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_1, CType(1, Short))
        Me._MaxCurrent_1.Location = New System.Drawing.Point(66, 60)
        Me._MaxCurrent_1.MaxLength = 0
        Me._MaxCurrent_1.Name = "_MaxCurrent_1"
        Me._MaxCurrent_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_1.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_1.TabIndex = 84
        Me._MaxCurrent_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_1
        '
        Me._MaxVolts_1.AcceptsReturn = True
        Me._MaxVolts_1.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_1, CType(1, Short))
        Me._MaxVolts_1.Location = New System.Drawing.Point(118, 60)
        Me._MaxVolts_1.MaxLength = 0
        Me._MaxVolts_1.Name = "_MaxVolts_1"
        Me._MaxVolts_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_1.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_1.TabIndex = 83
        Me._MaxVolts_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_2
        '
        Me._MinImp_2.AcceptsReturn = True
        Me._MinImp_2.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_2, CType(2, Short))
        Me._MinImp_2.Location = New System.Drawing.Point(14, 84)
        Me._MinImp_2.MaxLength = 0
        Me._MinImp_2.Name = "_MinImp_2"
        Me._MinImp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_2.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_2.TabIndex = 82
        Me._MinImp_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_2
        '
        Me._MaxCurrent_2.AcceptsReturn = True
        Me._MaxCurrent_2.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_2, CType(2, Short))
        Me._MaxCurrent_2.Location = New System.Drawing.Point(66, 84)
        Me._MaxCurrent_2.MaxLength = 0
        Me._MaxCurrent_2.Name = "_MaxCurrent_2"
        Me._MaxCurrent_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_2.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_2.TabIndex = 81
        Me._MaxCurrent_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_2
        '
        Me._MaxVolts_2.AcceptsReturn = True
        Me._MaxVolts_2.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_2, CType(2, Short))
        Me._MaxVolts_2.Location = New System.Drawing.Point(118, 84)
        Me._MaxVolts_2.MaxLength = 0
        Me._MaxVolts_2.Name = "_MaxVolts_2"
        Me._MaxVolts_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_2.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_2.TabIndex = 80
        Me._MaxVolts_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_3
        '
        Me._MinImp_3.AcceptsReturn = True
        Me._MinImp_3.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_3, CType(3, Short))
        Me._MinImp_3.Location = New System.Drawing.Point(14, 108)
        Me._MinImp_3.MaxLength = 0
        Me._MinImp_3.Name = "_MinImp_3"
        Me._MinImp_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_3.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_3.TabIndex = 79
        Me._MinImp_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_3
        '
        Me._MaxCurrent_3.AcceptsReturn = True
        Me._MaxCurrent_3.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_3, CType(3, Short))
        Me._MaxCurrent_3.Location = New System.Drawing.Point(66, 108)
        Me._MaxCurrent_3.MaxLength = 0
        Me._MaxCurrent_3.Name = "_MaxCurrent_3"
        Me._MaxCurrent_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_3.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_3.TabIndex = 78
        Me._MaxCurrent_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_3
        '
        Me._MaxVolts_3.AcceptsReturn = True
        Me._MaxVolts_3.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_3, CType(3, Short))
        Me._MaxVolts_3.Location = New System.Drawing.Point(118, 108)
        Me._MaxVolts_3.MaxLength = 0
        Me._MaxVolts_3.Name = "_MaxVolts_3"
        Me._MaxVolts_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_3.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_3.TabIndex = 77
        Me._MaxVolts_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_4
        '
        Me._MinImp_4.AcceptsReturn = True
        Me._MinImp_4.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_4, CType(4, Short))
        Me._MinImp_4.Location = New System.Drawing.Point(14, 132)
        Me._MinImp_4.MaxLength = 0
        Me._MinImp_4.Name = "_MinImp_4"
        Me._MinImp_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_4.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_4.TabIndex = 76
        Me._MinImp_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_4
        '
        Me._MaxCurrent_4.AcceptsReturn = True
        Me._MaxCurrent_4.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_4, CType(4, Short))
        Me._MaxCurrent_4.Location = New System.Drawing.Point(66, 132)
        Me._MaxCurrent_4.MaxLength = 0
        Me._MaxCurrent_4.Name = "_MaxCurrent_4"
        Me._MaxCurrent_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_4.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_4.TabIndex = 75
        Me._MaxCurrent_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_4
        '
        Me._MaxVolts_4.AcceptsReturn = True
        Me._MaxVolts_4.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_4, CType(4, Short))
        Me._MaxVolts_4.Location = New System.Drawing.Point(118, 132)
        Me._MaxVolts_4.MaxLength = 0
        Me._MaxVolts_4.Name = "_MaxVolts_4"
        Me._MaxVolts_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_4.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_4.TabIndex = 74
        Me._MaxVolts_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_5
        '
        Me._MinImp_5.AcceptsReturn = True
        Me._MinImp_5.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_5, CType(5, Short))
        Me._MinImp_5.Location = New System.Drawing.Point(14, 156)
        Me._MinImp_5.MaxLength = 0
        Me._MinImp_5.Name = "_MinImp_5"
        Me._MinImp_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_5.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_5.TabIndex = 73
        Me._MinImp_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_5
        '
        Me._MaxCurrent_5.AcceptsReturn = True
        Me._MaxCurrent_5.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_5, CType(5, Short))
        Me._MaxCurrent_5.Location = New System.Drawing.Point(66, 156)
        Me._MaxCurrent_5.MaxLength = 0
        Me._MaxCurrent_5.Name = "_MaxCurrent_5"
        Me._MaxCurrent_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_5.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_5.TabIndex = 72
        Me._MaxCurrent_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_5
        '
        Me._MaxVolts_5.AcceptsReturn = True
        Me._MaxVolts_5.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_5, CType(5, Short))
        Me._MaxVolts_5.Location = New System.Drawing.Point(118, 156)
        Me._MaxVolts_5.MaxLength = 0
        Me._MaxVolts_5.Name = "_MaxVolts_5"
        Me._MaxVolts_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_5.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_5.TabIndex = 71
        Me._MaxVolts_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_6
        '
        Me._MinImp_6.AcceptsReturn = True
        Me._MinImp_6.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_6, CType(6, Short))
        Me._MinImp_6.Location = New System.Drawing.Point(14, 180)
        Me._MinImp_6.MaxLength = 0
        Me._MinImp_6.Name = "_MinImp_6"
        Me._MinImp_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_6.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_6.TabIndex = 70
        Me._MinImp_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_6
        '
        Me._MaxCurrent_6.AcceptsReturn = True
        Me._MaxCurrent_6.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_6, CType(6, Short))
        Me._MaxCurrent_6.Location = New System.Drawing.Point(66, 180)
        Me._MaxCurrent_6.MaxLength = 0
        Me._MaxCurrent_6.Name = "_MaxCurrent_6"
        Me._MaxCurrent_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_6.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_6.TabIndex = 69
        Me._MaxCurrent_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_6
        '
        Me._MaxVolts_6.AcceptsReturn = True
        Me._MaxVolts_6.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_6, CType(6, Short))
        Me._MaxVolts_6.Location = New System.Drawing.Point(118, 180)
        Me._MaxVolts_6.MaxLength = 0
        Me._MaxVolts_6.Name = "_MaxVolts_6"
        Me._MaxVolts_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_6.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_6.TabIndex = 68
        Me._MaxVolts_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_7
        '
        Me._MinImp_7.AcceptsReturn = True
        Me._MinImp_7.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_7, CType(7, Short))
        Me._MinImp_7.Location = New System.Drawing.Point(14, 204)
        Me._MinImp_7.MaxLength = 0
        Me._MinImp_7.Name = "_MinImp_7"
        Me._MinImp_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_7.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_7.TabIndex = 67
        Me._MinImp_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_7
        '
        Me._MaxCurrent_7.AcceptsReturn = True
        Me._MaxCurrent_7.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_7, CType(7, Short))
        Me._MaxCurrent_7.Location = New System.Drawing.Point(66, 204)
        Me._MaxCurrent_7.MaxLength = 0
        Me._MaxCurrent_7.Name = "_MaxCurrent_7"
        Me._MaxCurrent_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_7.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_7.TabIndex = 66
        Me._MaxCurrent_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_7
        '
        Me._MaxVolts_7.AcceptsReturn = True
        Me._MaxVolts_7.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_7, CType(7, Short))
        Me._MaxVolts_7.Location = New System.Drawing.Point(118, 204)
        Me._MaxVolts_7.MaxLength = 0
        Me._MaxVolts_7.Name = "_MaxVolts_7"
        Me._MaxVolts_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_7.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_7.TabIndex = 65
        Me._MaxVolts_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_8
        '
        Me._MinImp_8.AcceptsReturn = True
        Me._MinImp_8.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_8, CType(8, Short))
        Me._MinImp_8.Location = New System.Drawing.Point(14, 228)
        Me._MinImp_8.MaxLength = 0
        Me._MinImp_8.Name = "_MinImp_8"
        Me._MinImp_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_8.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_8.TabIndex = 64
        Me._MinImp_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_8
        '
        Me._MaxCurrent_8.AcceptsReturn = True
        Me._MaxCurrent_8.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_8, CType(8, Short))
        Me._MaxCurrent_8.Location = New System.Drawing.Point(66, 228)
        Me._MaxCurrent_8.MaxLength = 0
        Me._MaxCurrent_8.Name = "_MaxCurrent_8"
        Me._MaxCurrent_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_8.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_8.TabIndex = 63
        Me._MaxCurrent_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_8
        '
        Me._MaxVolts_8.AcceptsReturn = True
        Me._MaxVolts_8.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_8, CType(8, Short))
        Me._MaxVolts_8.Location = New System.Drawing.Point(118, 228)
        Me._MaxVolts_8.MaxLength = 0
        Me._MaxVolts_8.Name = "_MaxVolts_8"
        Me._MaxVolts_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_8.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_8.TabIndex = 62
        Me._MaxVolts_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_9
        '
        Me._MinImp_9.AcceptsReturn = True
        Me._MinImp_9.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_9, CType(9, Short))
        Me._MinImp_9.Location = New System.Drawing.Point(14, 252)
        Me._MinImp_9.MaxLength = 0
        Me._MinImp_9.Name = "_MinImp_9"
        Me._MinImp_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_9.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_9.TabIndex = 61
        Me._MinImp_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_9
        '
        Me._MaxCurrent_9.AcceptsReturn = True
        Me._MaxCurrent_9.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_9, CType(9, Short))
        Me._MaxCurrent_9.Location = New System.Drawing.Point(66, 252)
        Me._MaxCurrent_9.MaxLength = 0
        Me._MaxCurrent_9.Name = "_MaxCurrent_9"
        Me._MaxCurrent_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_9.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_9.TabIndex = 60
        Me._MaxCurrent_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_9
        '
        Me._MaxVolts_9.AcceptsReturn = True
        Me._MaxVolts_9.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_9, CType(9, Short))
        Me._MaxVolts_9.Location = New System.Drawing.Point(118, 252)
        Me._MaxVolts_9.MaxLength = 0
        Me._MaxVolts_9.Name = "_MaxVolts_9"
        Me._MaxVolts_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_9.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_9.TabIndex = 59
        Me._MaxVolts_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_10
        '
        Me._MinImp_10.AcceptsReturn = True
        Me._MinImp_10.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_10, CType(10, Short))
        Me._MinImp_10.Location = New System.Drawing.Point(14, 276)
        Me._MinImp_10.MaxLength = 0
        Me._MinImp_10.Name = "_MinImp_10"
        Me._MinImp_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_10.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_10.TabIndex = 58
        Me._MinImp_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_10
        '
        Me._MaxCurrent_10.AcceptsReturn = True
        Me._MaxCurrent_10.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_10, CType(10, Short))
        Me._MaxCurrent_10.Location = New System.Drawing.Point(66, 276)
        Me._MaxCurrent_10.MaxLength = 0
        Me._MaxCurrent_10.Name = "_MaxCurrent_10"
        Me._MaxCurrent_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_10.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_10.TabIndex = 57
        Me._MaxCurrent_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_10
        '
        Me._MaxVolts_10.AcceptsReturn = True
        Me._MaxVolts_10.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_10, CType(10, Short))
        Me._MaxVolts_10.Location = New System.Drawing.Point(118, 276)
        Me._MaxVolts_10.MaxLength = 0
        Me._MaxVolts_10.Name = "_MaxVolts_10"
        Me._MaxVolts_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_10.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_10.TabIndex = 56
        Me._MaxVolts_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MinImp_11
        '
        Me._MinImp_11.AcceptsReturn = True
        Me._MinImp_11.BackColor = System.Drawing.SystemColors.Window
        Me._MinImp_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MinImp_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MinImp_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MinImp_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinImp.SetIndex(Me._MinImp_11, CType(11, Short))
        Me._MinImp_11.Location = New System.Drawing.Point(14, 300)
        Me._MinImp_11.MaxLength = 0
        Me._MinImp_11.Name = "_MinImp_11"
        Me._MinImp_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MinImp_11.Size = New System.Drawing.Size(41, 20)
        Me._MinImp_11.TabIndex = 55
        Me._MinImp_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxCurrent_11
        '
        Me._MaxCurrent_11.AcceptsReturn = True
        Me._MaxCurrent_11.BackColor = System.Drawing.SystemColors.Window
        Me._MaxCurrent_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxCurrent_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxCurrent_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxCurrent_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxCurrent.SetIndex(Me._MaxCurrent_11, CType(11, Short))
        Me._MaxCurrent_11.Location = New System.Drawing.Point(66, 300)
        Me._MaxCurrent_11.MaxLength = 0
        Me._MaxCurrent_11.Name = "_MaxCurrent_11"
        Me._MaxCurrent_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxCurrent_11.Size = New System.Drawing.Size(41, 20)
        Me._MaxCurrent_11.TabIndex = 54
        Me._MaxCurrent_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_MaxVolts_11
        '
        Me._MaxVolts_11.AcceptsReturn = True
        Me._MaxVolts_11.BackColor = System.Drawing.SystemColors.Window
        Me._MaxVolts_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._MaxVolts_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._MaxVolts_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MaxVolts_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaxVolts.SetIndex(Me._MaxVolts_11, CType(11, Short))
        Me._MaxVolts_11.Location = New System.Drawing.Point(118, 300)
        Me._MaxVolts_11.MaxLength = 0
        Me._MaxVolts_11.Name = "_MaxVolts_11"
        Me._MaxVolts_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MaxVolts_11.Size = New System.Drawing.Size(41, 20)
        Me._MaxVolts_11.TabIndex = 53
        Me._MaxVolts_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(11, 20)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(46, 17)
        Me._Label1_0.TabIndex = 91
        Me._Label1_0.Text = "Min Imp."
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(67, 20)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(38, 17)
        Me._Label1_1.TabIndex = 90
        Me._Label1_1.Text = "Max I"
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(115, 20)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(43, 17)
        Me._Label1_2.TabIndex = 89
        Me._Label1_2.Text = "Max V"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame2.Controls.Add(Me._Combo1_11)
        Me.Frame2.Controls.Add(Me._Combo1_10)
        Me.Frame2.Controls.Add(Me._Combo1_9)
        Me.Frame2.Controls.Add(Me._Combo1_8)
        Me.Frame2.Controls.Add(Me._Combo1_0)
        Me.Frame2.Controls.Add(Me._Combo1_1)
        Me.Frame2.Controls.Add(Me._Combo1_2)
        Me.Frame2.Controls.Add(Me._Combo1_3)
        Me.Frame2.Controls.Add(Me._Combo1_4)
        Me.Frame2.Controls.Add(Me._Combo1_5)
        Me.Frame2.Controls.Add(Me._Combo1_6)
        Me.Frame2.Controls.Add(Me._Combo1_7)
        Me.Frame2.Controls.Add(Me._Label7_14)
        Me.Frame2.Controls.Add(Me._Label7_12)
        Me.Frame2.Controls.Add(Me._Label7_13)
        Me.Frame2.Controls.Add(Me._Label7_15)
        Me.Frame2.Controls.Add(Me._Label7_16)
        Me.Frame2.Controls.Add(Me._Label7_17)
        Me.Frame2.Controls.Add(Me._Label7_18)
        Me.Frame2.Controls.Add(Me._Label7_19)
        Me.Frame2.Controls.Add(Me._Label7_20)
        Me.Frame2.Controls.Add(Me._Label7_21)
        Me.Frame2.Controls.Add(Me._Label7_22)
        Me.Frame2.Controls.Add(Me._Label7_23)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(7, 20)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(319, 333)
        Me.Frame2.TabIndex = 27
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Audio Devices"
        '
        '_Combo1_11
        '
        Me._Combo1_11.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_11, CType(11, Short))
        Me._Combo1_11.Location = New System.Drawing.Point(66, 300)
        Me._Combo1_11.Name = "_Combo1_11"
        Me._Combo1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_11.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_11.TabIndex = 39
        Me._Combo1_11.Text = "<select soundcard>"
        '
        '_Combo1_10
        '
        Me._Combo1_10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_10, CType(10, Short))
        Me._Combo1_10.Location = New System.Drawing.Point(66, 276)
        Me._Combo1_10.Name = "_Combo1_10"
        Me._Combo1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_10.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_10.TabIndex = 38
        Me._Combo1_10.Text = "<select soundcard>"
        '
        '_Combo1_9
        '
        Me._Combo1_9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_9, CType(9, Short))
        Me._Combo1_9.Location = New System.Drawing.Point(66, 252)
        Me._Combo1_9.Name = "_Combo1_9"
        Me._Combo1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_9.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_9.TabIndex = 37
        Me._Combo1_9.Text = "<select soundcard>"
        '
        '_Combo1_8
        '
        Me._Combo1_8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_8, CType(8, Short))
        Me._Combo1_8.Location = New System.Drawing.Point(66, 228)
        Me._Combo1_8.Name = "_Combo1_8"
        Me._Combo1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_8.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_8.TabIndex = 36
        Me._Combo1_8.Text = "<select soundcard>"
        '
        '_Combo1_0
        '
        Me._Combo1_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_0, CType(0, Short))
        Me._Combo1_0.Location = New System.Drawing.Point(66, 36)
        Me._Combo1_0.Name = "_Combo1_0"
        Me._Combo1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_0.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_0.TabIndex = 35
        Me._Combo1_0.Text = "<select soundcard>"
        '
        '_Combo1_1
        '
        Me._Combo1_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_1, CType(1, Short))
        Me._Combo1_1.Location = New System.Drawing.Point(66, 60)
        Me._Combo1_1.Name = "_Combo1_1"
        Me._Combo1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_1.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_1.TabIndex = 34
        Me._Combo1_1.Text = "<select soundcard>"
        '
        '_Combo1_2
        '
        Me._Combo1_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_2, CType(2, Short))
        Me._Combo1_2.Location = New System.Drawing.Point(66, 84)
        Me._Combo1_2.Name = "_Combo1_2"
        Me._Combo1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_2.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_2.TabIndex = 33
        Me._Combo1_2.Text = "<select soundcard>"
        '
        '_Combo1_3
        '
        Me._Combo1_3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_3, CType(3, Short))
        Me._Combo1_3.Location = New System.Drawing.Point(66, 108)
        Me._Combo1_3.Name = "_Combo1_3"
        Me._Combo1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_3.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_3.TabIndex = 32
        Me._Combo1_3.Text = "<select soundcard>"
        '
        '_Combo1_4
        '
        Me._Combo1_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_4, CType(4, Short))
        Me._Combo1_4.Location = New System.Drawing.Point(66, 132)
        Me._Combo1_4.Name = "_Combo1_4"
        Me._Combo1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_4.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_4.TabIndex = 31
        Me._Combo1_4.Text = "<select soundcard>"
        '
        '_Combo1_5
        '
        Me._Combo1_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_5, CType(5, Short))
        Me._Combo1_5.Location = New System.Drawing.Point(66, 156)
        Me._Combo1_5.Name = "_Combo1_5"
        Me._Combo1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_5.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_5.TabIndex = 30
        Me._Combo1_5.Text = "<select soundcard>"
        '
        '_Combo1_6
        '
        Me._Combo1_6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_6, CType(6, Short))
        Me._Combo1_6.Location = New System.Drawing.Point(66, 180)
        Me._Combo1_6.Name = "_Combo1_6"
        Me._Combo1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_6.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_6.TabIndex = 29
        Me._Combo1_6.Text = "<select soundcard>"
        '
        '_Combo1_7
        '
        Me._Combo1_7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo1_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.SetIndex(Me._Combo1_7, CType(7, Short))
        Me._Combo1_7.Location = New System.Drawing.Point(66, 204)
        Me._Combo1_7.Name = "_Combo1_7"
        Me._Combo1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo1_7.Size = New System.Drawing.Size(243, 22)
        Me._Combo1_7.TabIndex = 28
        Me._Combo1_7.Text = "<select soundcard>"
        '
        '_Label7_14
        '
        Me._Label7_14.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_14, CType(14, Short))
        Me._Label7_14.Location = New System.Drawing.Point(6, 44)
        Me._Label7_14.Name = "_Label7_14"
        Me._Label7_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_14.Size = New System.Drawing.Size(53, 21)
        Me._Label7_14.TabIndex = 51
        Me._Label7_14.Text = "Ch 1-2"
        Me._Label7_14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_12
        '
        Me._Label7_12.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_12, CType(12, Short))
        Me._Label7_12.Location = New System.Drawing.Point(6, 92)
        Me._Label7_12.Name = "_Label7_12"
        Me._Label7_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_12.Size = New System.Drawing.Size(53, 21)
        Me._Label7_12.TabIndex = 50
        Me._Label7_12.Text = "Ch 5-6"
        Me._Label7_12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_13
        '
        Me._Label7_13.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_13, CType(13, Short))
        Me._Label7_13.Location = New System.Drawing.Point(6, 68)
        Me._Label7_13.Name = "_Label7_13"
        Me._Label7_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_13.Size = New System.Drawing.Size(53, 21)
        Me._Label7_13.TabIndex = 49
        Me._Label7_13.Text = "Ch 3-4"
        Me._Label7_13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_15
        '
        Me._Label7_15.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_15, CType(15, Short))
        Me._Label7_15.Location = New System.Drawing.Point(6, 116)
        Me._Label7_15.Name = "_Label7_15"
        Me._Label7_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_15.Size = New System.Drawing.Size(53, 21)
        Me._Label7_15.TabIndex = 48
        Me._Label7_15.Text = "Ch 7-8"
        Me._Label7_15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_16
        '
        Me._Label7_16.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_16, CType(16, Short))
        Me._Label7_16.Location = New System.Drawing.Point(6, 140)
        Me._Label7_16.Name = "_Label7_16"
        Me._Label7_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_16.Size = New System.Drawing.Size(53, 21)
        Me._Label7_16.TabIndex = 47
        Me._Label7_16.Text = "Ch 9-10"
        Me._Label7_16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_17
        '
        Me._Label7_17.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_17, CType(17, Short))
        Me._Label7_17.Location = New System.Drawing.Point(6, 164)
        Me._Label7_17.Name = "_Label7_17"
        Me._Label7_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_17.Size = New System.Drawing.Size(53, 21)
        Me._Label7_17.TabIndex = 46
        Me._Label7_17.Text = "Ch 11-12"
        Me._Label7_17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_18
        '
        Me._Label7_18.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_18, CType(18, Short))
        Me._Label7_18.Location = New System.Drawing.Point(6, 188)
        Me._Label7_18.Name = "_Label7_18"
        Me._Label7_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_18.Size = New System.Drawing.Size(53, 21)
        Me._Label7_18.TabIndex = 45
        Me._Label7_18.Text = "Ch 13-14"
        Me._Label7_18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_19
        '
        Me._Label7_19.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_19, CType(19, Short))
        Me._Label7_19.Location = New System.Drawing.Point(6, 212)
        Me._Label7_19.Name = "_Label7_19"
        Me._Label7_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_19.Size = New System.Drawing.Size(53, 21)
        Me._Label7_19.TabIndex = 44
        Me._Label7_19.Text = "Ch 15-16"
        Me._Label7_19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_20
        '
        Me._Label7_20.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_20, CType(20, Short))
        Me._Label7_20.Location = New System.Drawing.Point(6, 236)
        Me._Label7_20.Name = "_Label7_20"
        Me._Label7_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_20.Size = New System.Drawing.Size(53, 21)
        Me._Label7_20.TabIndex = 43
        Me._Label7_20.Text = "Ch 17-18"
        Me._Label7_20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_21
        '
        Me._Label7_21.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_21, CType(21, Short))
        Me._Label7_21.Location = New System.Drawing.Point(6, 260)
        Me._Label7_21.Name = "_Label7_21"
        Me._Label7_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_21.Size = New System.Drawing.Size(53, 21)
        Me._Label7_21.TabIndex = 42
        Me._Label7_21.Text = "Ch 19-20"
        Me._Label7_21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_22
        '
        Me._Label7_22.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_22, CType(22, Short))
        Me._Label7_22.Location = New System.Drawing.Point(6, 284)
        Me._Label7_22.Name = "_Label7_22"
        Me._Label7_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_22.Size = New System.Drawing.Size(53, 21)
        Me._Label7_22.TabIndex = 41
        Me._Label7_22.Text = "Ch 21-22"
        Me._Label7_22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_23
        '
        Me._Label7_23.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_23, CType(23, Short))
        Me._Label7_23.Location = New System.Drawing.Point(6, 308)
        Me._Label7_23.Name = "_Label7_23"
        Me._Label7_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_23.Size = New System.Drawing.Size(53, 21)
        Me._Label7_23.TabIndex = 40
        Me._Label7_23.Text = "Ch 23-24"
        Me._Label7_23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CommonDialog1Open
        '
        Me.CommonDialog1Open.FileName = "*.wav"
        '
        '_Frame1_1
        '
        Me._Frame1_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Frame1_1.Controls.Add(Me.GroupBox1)
        Me._Frame1_1.Controls.Add(Me.Label25)
        Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_1, CType(1, Short))
        Me._Frame1_1.Location = New System.Drawing.Point(11, 31)
        Me._Frame1_1.Name = "_Frame1_1"
        Me._Frame1_1.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_1.Size = New System.Drawing.Size(318, 362)
        Me._Frame1_1.TabIndex = 0
        Me._Frame1_1.TabStop = False
        Me._Frame1_1.Text = "Input "
        '
        '_Combo2_7
        '
        Me._Combo2_7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_7, CType(7, Short))
        Me._Combo2_7.Location = New System.Drawing.Point(63, 208)
        Me._Combo2_7.Name = "_Combo2_7"
        Me._Combo2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_7.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_7.TabIndex = 12
        Me._Combo2_7.Text = "<select soundcard>"
        '
        '_Combo2_6
        '
        Me._Combo2_6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_6, CType(6, Short))
        Me._Combo2_6.Location = New System.Drawing.Point(63, 184)
        Me._Combo2_6.Name = "_Combo2_6"
        Me._Combo2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_6.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_6.TabIndex = 11
        Me._Combo2_6.Text = "<select soundcard>"
        '
        '_Combo2_5
        '
        Me._Combo2_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_5, CType(5, Short))
        Me._Combo2_5.Location = New System.Drawing.Point(63, 160)
        Me._Combo2_5.Name = "_Combo2_5"
        Me._Combo2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_5.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_5.TabIndex = 10
        Me._Combo2_5.Text = "<select soundcard>"
        '
        '_Combo2_4
        '
        Me._Combo2_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_4, CType(4, Short))
        Me._Combo2_4.Location = New System.Drawing.Point(63, 136)
        Me._Combo2_4.Name = "_Combo2_4"
        Me._Combo2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_4.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_4.TabIndex = 9
        Me._Combo2_4.Text = "<select soundcard>"
        '
        '_Combo2_0
        '
        Me._Combo2_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_0, CType(0, Short))
        Me._Combo2_0.Location = New System.Drawing.Point(63, 40)
        Me._Combo2_0.Name = "_Combo2_0"
        Me._Combo2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_0.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_0.TabIndex = 8
        Me._Combo2_0.Text = "<select soundcard>"
        '
        '_Combo2_1
        '
        Me._Combo2_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_1, CType(1, Short))
        Me._Combo2_1.Location = New System.Drawing.Point(63, 64)
        Me._Combo2_1.Name = "_Combo2_1"
        Me._Combo2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_1.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_1.TabIndex = 7
        Me._Combo2_1.Text = "<select soundcard>"
        '
        '_Combo2_2
        '
        Me._Combo2_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_2, CType(2, Short))
        Me._Combo2_2.Location = New System.Drawing.Point(63, 88)
        Me._Combo2_2.Name = "_Combo2_2"
        Me._Combo2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_2.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_2.TabIndex = 6
        Me._Combo2_2.Text = "<select soundcard>"
        '
        '_Combo2_3
        '
        Me._Combo2_3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_3, CType(3, Short))
        Me._Combo2_3.Location = New System.Drawing.Point(63, 112)
        Me._Combo2_3.Name = "_Combo2_3"
        Me._Combo2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_3.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_3.TabIndex = 5
        Me._Combo2_3.Text = "<select soundcard>"
        '
        '_Combo2_8
        '
        Me._Combo2_8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_8, CType(8, Short))
        Me._Combo2_8.Location = New System.Drawing.Point(63, 232)
        Me._Combo2_8.Name = "_Combo2_8"
        Me._Combo2_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_8.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_8.TabIndex = 4
        Me._Combo2_8.Text = "<select soundcard>"
        '
        '_Combo2_9
        '
        Me._Combo2_9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_9, CType(9, Short))
        Me._Combo2_9.Location = New System.Drawing.Point(63, 256)
        Me._Combo2_9.Name = "_Combo2_9"
        Me._Combo2_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_9.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_9.TabIndex = 3
        Me._Combo2_9.Text = "<select soundcard>"
        '
        '_Combo2_10
        '
        Me._Combo2_10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_10, CType(10, Short))
        Me._Combo2_10.Location = New System.Drawing.Point(63, 280)
        Me._Combo2_10.Name = "_Combo2_10"
        Me._Combo2_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_10.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_10.TabIndex = 2
        Me._Combo2_10.Text = "<select soundcard>"
        '
        '_Combo2_11
        '
        Me._Combo2_11.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Combo2_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Combo2_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.SetIndex(Me._Combo2_11, CType(11, Short))
        Me._Combo2_11.Location = New System.Drawing.Point(63, 304)
        Me._Combo2_11.Name = "_Combo2_11"
        Me._Combo2_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_11.Size = New System.Drawing.Size(233, 22)
        Me._Combo2_11.TabIndex = 1
        Me._Combo2_11.Text = "<select soundcard>"
        '
        '_Label7_2
        '
        Me._Label7_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_2, CType(2, Short))
        Me._Label7_2.Location = New System.Drawing.Point(1, 91)
        Me._Label7_2.Name = "_Label7_2"
        Me._Label7_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_2.Size = New System.Drawing.Size(53, 21)
        Me._Label7_2.TabIndex = 25
        Me._Label7_2.Text = "Ch 5-6"
        Me._Label7_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_1
        '
        Me._Label7_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_1, CType(1, Short))
        Me._Label7_1.Location = New System.Drawing.Point(1, 67)
        Me._Label7_1.Name = "_Label7_1"
        Me._Label7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_1.Size = New System.Drawing.Size(53, 21)
        Me._Label7_1.TabIndex = 24
        Me._Label7_1.Text = "Ch 3-4"
        Me._Label7_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_0
        '
        Me._Label7_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_0, CType(0, Short))
        Me._Label7_0.Location = New System.Drawing.Point(1, 43)
        Me._Label7_0.Name = "_Label7_0"
        Me._Label7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_0.Size = New System.Drawing.Size(53, 21)
        Me._Label7_0.TabIndex = 23
        Me._Label7_0.Text = "Ch 1-2"
        Me._Label7_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_3
        '
        Me._Label7_3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_3, CType(3, Short))
        Me._Label7_3.Location = New System.Drawing.Point(1, 115)
        Me._Label7_3.Name = "_Label7_3"
        Me._Label7_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_3.Size = New System.Drawing.Size(53, 21)
        Me._Label7_3.TabIndex = 22
        Me._Label7_3.Text = "Ch 7-8"
        Me._Label7_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_4
        '
        Me._Label7_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_4, CType(4, Short))
        Me._Label7_4.Location = New System.Drawing.Point(1, 139)
        Me._Label7_4.Name = "_Label7_4"
        Me._Label7_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_4.Size = New System.Drawing.Size(53, 21)
        Me._Label7_4.TabIndex = 21
        Me._Label7_4.Text = "Ch 9-10"
        Me._Label7_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_5
        '
        Me._Label7_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_5, CType(5, Short))
        Me._Label7_5.Location = New System.Drawing.Point(1, 163)
        Me._Label7_5.Name = "_Label7_5"
        Me._Label7_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_5.Size = New System.Drawing.Size(53, 21)
        Me._Label7_5.TabIndex = 20
        Me._Label7_5.Text = "Ch 11-12"
        Me._Label7_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_6
        '
        Me._Label7_6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_6, CType(6, Short))
        Me._Label7_6.Location = New System.Drawing.Point(1, 187)
        Me._Label7_6.Name = "_Label7_6"
        Me._Label7_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_6.Size = New System.Drawing.Size(53, 21)
        Me._Label7_6.TabIndex = 19
        Me._Label7_6.Text = "Ch 13-14"
        Me._Label7_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_7
        '
        Me._Label7_7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_7, CType(7, Short))
        Me._Label7_7.Location = New System.Drawing.Point(1, 211)
        Me._Label7_7.Name = "_Label7_7"
        Me._Label7_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_7.Size = New System.Drawing.Size(53, 21)
        Me._Label7_7.TabIndex = 18
        Me._Label7_7.Text = "Ch 15-16"
        Me._Label7_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_8
        '
        Me._Label7_8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_8, CType(8, Short))
        Me._Label7_8.Location = New System.Drawing.Point(1, 235)
        Me._Label7_8.Name = "_Label7_8"
        Me._Label7_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_8.Size = New System.Drawing.Size(53, 21)
        Me._Label7_8.TabIndex = 17
        Me._Label7_8.Text = "Ch 17-18"
        Me._Label7_8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_9
        '
        Me._Label7_9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_9, CType(9, Short))
        Me._Label7_9.Location = New System.Drawing.Point(1, 259)
        Me._Label7_9.Name = "_Label7_9"
        Me._Label7_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_9.Size = New System.Drawing.Size(53, 21)
        Me._Label7_9.TabIndex = 16
        Me._Label7_9.Text = "Ch 19-20"
        Me._Label7_9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_10
        '
        Me._Label7_10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_10, CType(10, Short))
        Me._Label7_10.Location = New System.Drawing.Point(1, 283)
        Me._Label7_10.Name = "_Label7_10"
        Me._Label7_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_10.Size = New System.Drawing.Size(53, 21)
        Me._Label7_10.TabIndex = 15
        Me._Label7_10.Text = "Ch 21-22"
        Me._Label7_10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label7_11
        '
        Me._Label7_11.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label7_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.SetIndex(Me._Label7_11, CType(11, Short))
        Me._Label7_11.Location = New System.Drawing.Point(1, 307)
        Me._Label7_11.Name = "_Label7_11"
        Me._Label7_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_11.Size = New System.Drawing.Size(53, 21)
        Me._Label7_11.TabIndex = 14
        Me._Label7_11.Text = "Ch 23-24"
        Me._Label7_11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(8, 432)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(173, 45)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "Select Dedicated Impedance Channel Pair"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._Combo2_7)
        Me.GroupBox1.Controls.Add(Me._Combo2_6)
        Me.GroupBox1.Controls.Add(Me._Combo2_5)
        Me.GroupBox1.Controls.Add(Me._Combo2_4)
        Me.GroupBox1.Controls.Add(Me._Combo2_0)
        Me.GroupBox1.Controls.Add(Me._Combo2_1)
        Me.GroupBox1.Controls.Add(Me._Combo2_2)
        Me.GroupBox1.Controls.Add(Me._Combo2_3)
        Me.GroupBox1.Controls.Add(Me._Combo2_8)
        Me.GroupBox1.Controls.Add(Me._Combo2_9)
        Me.GroupBox1.Controls.Add(Me._Combo2_10)
        Me.GroupBox1.Controls.Add(Me._Combo2_11)
        Me.GroupBox1.Controls.Add(Me._Label7_2)
        Me.GroupBox1.Controls.Add(Me._Label7_1)
        Me.GroupBox1.Controls.Add(Me._Label7_0)
        Me.GroupBox1.Controls.Add(Me._Label7_3)
        Me.GroupBox1.Controls.Add(Me._Label7_4)
        Me.GroupBox1.Controls.Add(Me._Label7_5)
        Me.GroupBox1.Controls.Add(Me._Label7_6)
        Me.GroupBox1.Controls.Add(Me._Label7_7)
        Me.GroupBox1.Controls.Add(Me._Label7_8)
        Me.GroupBox1.Controls.Add(Me._Label7_9)
        Me.GroupBox1.Controls.Add(Me._Label7_10)
        Me.GroupBox1.Controls.Add(Me._Label7_11)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 332)
        Me.GroupBox1.TabIndex = 93
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Audio Devices"
        '
        'IOSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(852, 401)
        Me.Controls.Add(Me._Frame1_0)
        Me.Controls.Add(Me._Frame1_1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 49)
        Me.Name = "IOSetup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "I/O Setup"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me._Frame1_0.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me._Frame1_1.ResumeLayout(False)
        CType(Me.Combo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Combo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxVolts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
