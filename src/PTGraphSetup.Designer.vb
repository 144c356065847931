<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PTGraphSetup
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents XAxisMin As System.Windows.Forms.TextBox
    Public WithEvents XAxisMax As System.Windows.Forms.TextBox
    Public WithEvents chkXLog As System.Windows.Forms.CheckBox
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents Frame9 As System.Windows.Forms.GroupBox
    Public WithEvents Y0AxisMax As System.Windows.Forms.TextBox
    Public WithEvents Y0AxisMin As System.Windows.Forms.TextBox
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents _Command1_0 As System.Windows.Forms.Button
    Public WithEvents _Command1_2 As System.Windows.Forms.Button
    Public WithEvents Command1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PTGraphSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame9 = New System.Windows.Forms.GroupBox
        Me.HS = New System.Windows.Forms.HScrollBar
        Me.AutoSetX = New System.Windows.Forms.Button
        Me.XAxisMin = New System.Windows.Forms.TextBox
        Me.XAxisMax = New System.Windows.Forms.TextBox
        Me.chkXLog = New System.Windows.Forms.CheckBox
        Me._Label3_0 = New System.Windows.Forms.Label
        Me._Label2_0 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.AutoSetY0 = New System.Windows.Forms.Button
        Me.chkY0AxisVisible = New System.Windows.Forms.CheckBox
        Me.Y0AxisMax = New System.Windows.Forms.TextBox
        Me.Y0AxisMin = New System.Windows.Forms.TextBox
        Me._Label2_1 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me._Command1_0 = New System.Windows.Forms.Button
        Me._Command1_2 = New System.Windows.Forms.Button
        Me.Command1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.AutoSetY1 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.chkY1AxisVisible = New System.Windows.Forms.CheckBox
        Me.Y1AxisMax = New System.Windows.Forms.TextBox
        Me.Y1AxisMin = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AutoSetY2 = New System.Windows.Forms.Button
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.chkY2AxisVisible = New System.Windows.Forms.CheckBox
        Me.Y2AxisMax = New System.Windows.Forms.TextBox
        Me.Y2AxisMin = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnOpenSSPMon = New System.Windows.Forms.Button
        Me.btnTempUnits = New System.Windows.Forms.Button
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.Frame9.SuspendLayout()
        Me.Frame3.SuspendLayout()
        CType(Me.Command1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame9
        '
        Me.Frame9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame9.Controls.Add(Me.HS)
        Me.Frame9.Controls.Add(Me.AutoSetX)
        Me.Frame9.Controls.Add(Me.XAxisMin)
        Me.Frame9.Controls.Add(Me.XAxisMax)
        Me.Frame9.Controls.Add(Me.chkXLog)
        Me.Frame9.Controls.Add(Me._Label3_0)
        Me.Frame9.Controls.Add(Me._Label2_0)
        Me.Frame9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(12, 16)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(359, 101)
        Me.Frame9.TabIndex = 8
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Horizontal Axis"
        '
        'HS
        '
        Me.HS.Location = New System.Drawing.Point(203, 43)
        Me.HS.Name = "HS"
        Me.HS.Size = New System.Drawing.Size(142, 21)
        Me.HS.TabIndex = 16
        '
        'AutoSetX
        '
        Me.AutoSetX.Location = New System.Drawing.Point(116, 62)
        Me.AutoSetX.Name = "AutoSetX"
        Me.AutoSetX.Size = New System.Drawing.Size(62, 19)
        Me.AutoSetX.TabIndex = 15
        Me.AutoSetX.Text = "Zoom Full"
        Me.AutoSetX.UseVisualStyleBackColor = True
        '
        'XAxisMin
        '
        Me.XAxisMin.AcceptsReturn = True
        Me.XAxisMin.BackColor = System.Drawing.SystemColors.Window
        Me.XAxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XAxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.XAxisMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XAxisMin.Location = New System.Drawing.Point(44, 28)
        Me.XAxisMin.MaxLength = 0
        Me.XAxisMin.Name = "XAxisMin"
        Me.XAxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisMin.Size = New System.Drawing.Size(41, 20)
        Me.XAxisMin.TabIndex = 11
        '
        'XAxisMax
        '
        Me.XAxisMax.AcceptsReturn = True
        Me.XAxisMax.BackColor = System.Drawing.SystemColors.Window
        Me.XAxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XAxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.XAxisMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XAxisMax.Location = New System.Drawing.Point(128, 28)
        Me.XAxisMax.MaxLength = 0
        Me.XAxisMax.Name = "XAxisMax"
        Me.XAxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisMax.Size = New System.Drawing.Size(45, 20)
        Me.XAxisMax.TabIndex = 10
        '
        'chkXLog
        '
        Me.chkXLog.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkXLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkXLog.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkXLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkXLog.Location = New System.Drawing.Point(23, 64)
        Me.chkXLog.Name = "chkXLog"
        Me.chkXLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkXLog.Size = New System.Drawing.Size(81, 17)
        Me.chkXLog.TabIndex = 9
        Me.chkXLog.Text = "Log Scale"
        Me.chkXLog.UseVisualStyleBackColor = False
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(20, 32)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(25, 17)
        Me._Label3_0.TabIndex = 13
        Me._Label3_0.Text = "Min"
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(100, 32)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(28, 17)
        Me._Label2_0.TabIndex = 12
        Me._Label2_0.Text = "Max"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame3.Controls.Add(Me.RadioButton3)
        Me.Frame3.Controls.Add(Me.RadioButton2)
        Me.Frame3.Controls.Add(Me.RadioButton1)
        Me.Frame3.Controls.Add(Me.AutoSetY0)
        Me.Frame3.Controls.Add(Me.chkY0AxisVisible)
        Me.Frame3.Controls.Add(Me.Y0AxisMax)
        Me.Frame3.Controls.Add(Me.Y0AxisMin)
        Me.Frame3.Controls.Add(Me._Label2_1)
        Me.Frame3.Controls.Add(Me._Label3_1)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(12, 120)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(285, 119)
        Me.Frame3.TabIndex = 3
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Left Vertical Axis "
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(206, 30)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(61, 18)
        Me.RadioButton2.TabIndex = 18
        Me.RadioButton2.Text = "Current"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(206, 54)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(61, 18)
        Me.RadioButton1.TabIndex = 17
        Me.RadioButton1.Text = "Voltage"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'AutoSetY0
        '
        Me.AutoSetY0.Location = New System.Drawing.Point(119, 54)
        Me.AutoSetY0.Name = "AutoSetY0"
        Me.AutoSetY0.Size = New System.Drawing.Size(62, 19)
        Me.AutoSetY0.TabIndex = 16
        Me.AutoSetY0.Text = "Zoom Full"
        Me.AutoSetY0.UseVisualStyleBackColor = True
        '
        'chkY0AxisVisible
        '
        Me.chkY0AxisVisible.AutoSize = True
        Me.chkY0AxisVisible.Location = New System.Drawing.Point(32, 59)
        Me.chkY0AxisVisible.Name = "chkY0AxisVisible"
        Me.chkY0AxisVisible.Size = New System.Drawing.Size(58, 18)
        Me.chkY0AxisVisible.TabIndex = 8
        Me.chkY0AxisVisible.Text = "Visible"
        Me.chkY0AxisVisible.UseVisualStyleBackColor = True
        '
        'Y0AxisMax
        '
        Me.Y0AxisMax.AcceptsReturn = True
        Me.Y0AxisMax.BackColor = System.Drawing.SystemColors.Window
        Me.Y0AxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y0AxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y0AxisMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y0AxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y0AxisMax.Location = New System.Drawing.Point(124, 28)
        Me.Y0AxisMax.MaxLength = 0
        Me.Y0AxisMax.Name = "Y0AxisMax"
        Me.Y0AxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y0AxisMax.Size = New System.Drawing.Size(49, 20)
        Me.Y0AxisMax.TabIndex = 5
        '
        'Y0AxisMin
        '
        Me.Y0AxisMin.AcceptsReturn = True
        Me.Y0AxisMin.BackColor = System.Drawing.SystemColors.Window
        Me.Y0AxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y0AxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y0AxisMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y0AxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y0AxisMin.Location = New System.Drawing.Point(44, 28)
        Me.Y0AxisMin.MaxLength = 0
        Me.Y0AxisMin.Name = "Y0AxisMin"
        Me.Y0AxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y0AxisMin.Size = New System.Drawing.Size(45, 20)
        Me.Y0AxisMin.TabIndex = 4
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
        Me._Label2_1.Location = New System.Drawing.Point(96, 32)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(28, 17)
        Me._Label2_1.TabIndex = 7
        Me._Label2_1.Text = "Max"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(20, 32)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(25, 17)
        Me._Label3_1.TabIndex = 6
        Me._Label3_1.Text = "Min"
        '
        '_Command1_0
        '
        Me._Command1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_0, CType(0, Short))
        Me._Command1_0.Location = New System.Drawing.Point(303, 168)
        Me._Command1_0.Name = "_Command1_0"
        Me._Command1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_0.Size = New System.Drawing.Size(61, 25)
        Me._Command1_0.TabIndex = 1
        Me._Command1_0.Text = "Done"
        Me._Command1_0.UseVisualStyleBackColor = False
        '
        '_Command1_2
        '
        Me._Command1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_2, CType(2, Short))
        Me._Command1_2.Location = New System.Drawing.Point(303, 140)
        Me._Command1_2.Name = "_Command1_2"
        Me._Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_2.Size = New System.Drawing.Size(61, 25)
        Me._Command1_2.TabIndex = 0
        Me._Command1_2.Text = "Refresh"
        Me._Command1_2.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox1.Controls.Add(Me.AutoSetY1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.chkY1AxisVisible)
        Me.GroupBox1.Controls.Add(Me.Y1AxisMax)
        Me.GroupBox1.Controls.Add(Me.Y1AxisMin)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(11, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(359, 79)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Right Vertical Axis 1"
        '
        'AutoSetY1
        '
        Me.AutoSetY1.Location = New System.Drawing.Point(119, 55)
        Me.AutoSetY1.Name = "AutoSetY1"
        Me.AutoSetY1.Size = New System.Drawing.Size(62, 19)
        Me.AutoSetY1.TabIndex = 16
        Me.AutoSetY1.Text = "Zoom Full"
        Me.AutoSetY1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"f0 (Hz)", "Re(Ohms)", "Ke(msH)", "Le(mH)", "Leb(mH)", "Rcu(Ohms)", "LCes", "CMes", "Res", "Qms", "Qes", "Qts"})
        Me.ComboBox1.Location = New System.Drawing.Point(189, 27)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(156, 22)
        Me.ComboBox1.TabIndex = 11
        '
        'chkY1AxisVisible
        '
        Me.chkY1AxisVisible.AutoSize = True
        Me.chkY1AxisVisible.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkY1AxisVisible.Location = New System.Drawing.Point(32, 55)
        Me.chkY1AxisVisible.Name = "chkY1AxisVisible"
        Me.chkY1AxisVisible.Size = New System.Drawing.Size(58, 18)
        Me.chkY1AxisVisible.TabIndex = 9
        Me.chkY1AxisVisible.Text = "Visible"
        Me.chkY1AxisVisible.UseVisualStyleBackColor = False
        '
        'Y1AxisMax
        '
        Me.Y1AxisMax.AcceptsReturn = True
        Me.Y1AxisMax.BackColor = System.Drawing.SystemColors.Window
        Me.Y1AxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y1AxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y1AxisMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y1AxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y1AxisMax.Location = New System.Drawing.Point(124, 28)
        Me.Y1AxisMax.MaxLength = 0
        Me.Y1AxisMax.Name = "Y1AxisMax"
        Me.Y1AxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y1AxisMax.Size = New System.Drawing.Size(49, 20)
        Me.Y1AxisMax.TabIndex = 5
        '
        'Y1AxisMin
        '
        Me.Y1AxisMin.AcceptsReturn = True
        Me.Y1AxisMin.BackColor = System.Drawing.SystemColors.Window
        Me.Y1AxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y1AxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y1AxisMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y1AxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y1AxisMin.Location = New System.Drawing.Point(44, 28)
        Me.Y1AxisMin.MaxLength = 0
        Me.Y1AxisMin.Name = "Y1AxisMin"
        Me.Y1AxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y1AxisMin.Size = New System.Drawing.Size(45, 20)
        Me.Y1AxisMin.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(96, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Max"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(20, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(25, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Min"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox2.Controls.Add(Me.AutoSetY2)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.chkY2AxisVisible)
        Me.GroupBox2.Controls.Add(Me.Y2AxisMax)
        Me.GroupBox2.Controls.Add(Me.Y2AxisMin)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(11, 373)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(359, 79)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Right Vertical Axis 2"
        '
        'AutoSetY2
        '
        Me.AutoSetY2.Location = New System.Drawing.Point(119, 54)
        Me.AutoSetY2.Name = "AutoSetY2"
        Me.AutoSetY2.Size = New System.Drawing.Size(62, 19)
        Me.AutoSetY2.TabIndex = 16
        Me.AutoSetY2.Text = "Zoom Full"
        Me.AutoSetY2.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"f0 (Hz)", "Re(Ohms)", "Ke(msH)", "Le(mH)", "Leb(mH)", "Rcu(Ohms)", "LCes", "CMes", "Res", "Qms", "Qes", "Qts"})
        Me.ComboBox2.Location = New System.Drawing.Point(189, 26)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(156, 22)
        Me.ComboBox2.TabIndex = 12
        '
        'chkY2AxisVisible
        '
        Me.chkY2AxisVisible.AutoSize = True
        Me.chkY2AxisVisible.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkY2AxisVisible.Location = New System.Drawing.Point(32, 55)
        Me.chkY2AxisVisible.Name = "chkY2AxisVisible"
        Me.chkY2AxisVisible.Size = New System.Drawing.Size(58, 18)
        Me.chkY2AxisVisible.TabIndex = 9
        Me.chkY2AxisVisible.Text = "Visible"
        Me.chkY2AxisVisible.UseVisualStyleBackColor = False
        '
        'Y2AxisMax
        '
        Me.Y2AxisMax.AcceptsReturn = True
        Me.Y2AxisMax.BackColor = System.Drawing.SystemColors.Window
        Me.Y2AxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y2AxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y2AxisMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y2AxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y2AxisMax.Location = New System.Drawing.Point(124, 28)
        Me.Y2AxisMax.MaxLength = 0
        Me.Y2AxisMax.Name = "Y2AxisMax"
        Me.Y2AxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y2AxisMax.Size = New System.Drawing.Size(49, 20)
        Me.Y2AxisMax.TabIndex = 5
        '
        'Y2AxisMin
        '
        Me.Y2AxisMin.AcceptsReturn = True
        Me.Y2AxisMin.BackColor = System.Drawing.SystemColors.Window
        Me.Y2AxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y2AxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y2AxisMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y2AxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y2AxisMin.Location = New System.Drawing.Point(44, 28)
        Me.Y2AxisMin.MaxLength = 0
        Me.Y2AxisMin.Name = "Y2AxisMin"
        Me.Y2AxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y2AxisMin.Size = New System.Drawing.Size(45, 20)
        Me.Y2AxisMin.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(96, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(28, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Max"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(20, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 17)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Min"
        '
        'btnOpenSSPMon
        '
        Me.btnOpenSSPMon.Location = New System.Drawing.Point(34, 460)
        Me.btnOpenSSPMon.Name = "btnOpenSSPMon"
        Me.btnOpenSSPMon.Size = New System.Drawing.Size(142, 19)
        Me.btnOpenSSPMon.TabIndex = 17
        Me.btnOpenSSPMon.Text = "Open SSP Monitor"
        Me.btnOpenSSPMon.UseVisualStyleBackColor = True
        '
        'btnTempUnits
        '
        Me.btnTempUnits.Location = New System.Drawing.Point(200, 460)
        Me.btnTempUnits.Name = "btnTempUnits"
        Me.btnTempUnits.Size = New System.Drawing.Size(141, 19)
        Me.btnTempUnits.TabIndex = 18
        Me.btnTempUnits.Text = "Temp Units (deg C)"
        Me.btnTempUnits.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(206, 78)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(57, 18)
        Me.RadioButton3.TabIndex = 19
        Me.RadioButton3.Text = "Power"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'PTGraphSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(381, 491)
        Me.Controls.Add(Me.btnTempUnits)
        Me.Controls.Add(Me.btnOpenSSPMon)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frame9)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me._Command1_0)
        Me.Controls.Add(Me._Command1_2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(8, 35)
        Me.Name = "PTGraphSetup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Graph Setup"
        Me.Frame9.ResumeLayout(False)
        Me.Frame9.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        CType(Me.Command1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkY0AxisVisible As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Y1AxisMax As System.Windows.Forms.TextBox
    Public WithEvents Y1AxisMin As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkY1AxisVisible As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkY2AxisVisible As System.Windows.Forms.CheckBox
    Public WithEvents Y2AxisMax As System.Windows.Forms.TextBox
    Public WithEvents Y2AxisMin As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents AutoSetX As System.Windows.Forms.Button
    Friend WithEvents AutoSetY0 As System.Windows.Forms.Button
    Friend WithEvents AutoSetY1 As System.Windows.Forms.Button
    Friend WithEvents AutoSetY2 As System.Windows.Forms.Button
    Friend WithEvents HS As System.Windows.Forms.HScrollBar
    Friend WithEvents btnOpenSSPMon As System.Windows.Forms.Button
    Friend WithEvents btnTempUnits As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
#End Region
End Class
