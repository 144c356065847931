Partial Class PTBlock
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Public WithEvents TimeUnits As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Units As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents txtCurrentLimit As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
