<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPTMeter
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			Static mDisposed As Boolean
			If Not mDisposed Then
				Form_Terminate_Renamed()
                mDisposed = True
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
    Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents LvlMtr As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents Option1 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPTMeter))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LvlMtr = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.Option1 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.StatTable = New System.Windows.Forms.TableLayoutPanel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowNomPowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LvlMtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Option1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatTable
        '
        Me.StatTable.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatTable.AutoSize = True
        Me.StatTable.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatTable.ColumnCount = 24
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.StatTable.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.StatTable.Location = New System.Drawing.Point(17, 48)
        Me.StatTable.Name = "StatTable"
        Me.StatTable.RowCount = 9
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StatTable.Size = New System.Drawing.Size(842, 94)
        Me.StatTable.TabIndex = 110
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetailsToolStripMenuItem, Me.ShowNomPowerToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(871, 24)
        Me.MenuStrip1.TabIndex = 111
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.CheckOnClick = True
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(99, 20)
        Me.DetailsToolStripMenuItem.Text = "Always On Top"
        '
        'ShowNomPowerToolStripMenuItem
        '
        Me.ShowNomPowerToolStripMenuItem.Name = "ShowNomPowerToolStripMenuItem"
        Me.ShowNomPowerToolStripMenuItem.Size = New System.Drawing.Size(114, 20)
        Me.ShowNomPowerToolStripMenuItem.Text = "Show Nom Power"
        '
        'frmPTMeter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(871, 173)
        Me.Controls.Add(Me.StatTable)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 26)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmPTMeter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "LifeTest Status"
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LvlMtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Option1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowNomPowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
