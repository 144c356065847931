' Declares part of a Windows Forms form: its designer-generated controls (a tooltip, open and save
' file dialogs, a group box, a combo box, a panel and several buttons) and private Boolean flags
' and fields for form state.
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports LifeTest.ImpReading
Imports System.Math
Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These two are Public and not declared WithEvents, so Handles clauses cannot bind their
    ''' events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' WithEvents fields let Handles clauses attach handlers, and assigning a new control to one
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRecPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddSigToList As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnLoadSigList As System.Windows.Forms.Button
    Friend WithEvents btnSaveSigList As System.Windows.Forms.Button
    Friend WithEvents btnMoveSigDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveSigUp As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Each Boolean flag starts as False until code sets it.
    ''' </summary>
    Private SkipBlockName As Boolean
    Private SaveError As Boolean
    Private BlockNotSaved As Boolean
    Private BlockFormLoading As Boolean
    ''' <summary>
    ''' This array is Nothing until it is allocated, for example with ReDim.
    ''' </summary>
    Private THSensorTemporaryCheck() As Boolean
    Private ChangingBlockNameText As Boolean
    Private TempTab As TabPage
End Class
