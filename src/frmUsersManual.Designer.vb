<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUsersManual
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsersManual))
        Me.wbDocument = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'wbDocument
        '
        Me.wbDocument.Location = New System.Drawing.Point(-2, -3)
        Me.wbDocument.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbDocument.Name = "wbDocument"
        Me.wbDocument.Size = New System.Drawing.Size(1076, 957)
        Me.wbDocument.TabIndex = 6
        '
        'frmUsersManual
        '
        Me.ClientSize = New System.Drawing.Size(1072, 958)
        Me.Controls.Add(Me.wbDocument)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUsersManual"
        Me.Text = "LifeTest Operator's Manual"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxAcroPDF1 As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents wbDocument As System.Windows.Forms.WebBrowser
End Class
