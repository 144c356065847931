' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which
' Mono does not have at run time. It holds only the members that LifeTest calls: FixedLengthString,
' the Support functions (Format, FontChangeBold, FontChangeSize, PixelsToTwipsX/Y, SetItemString)
' and the control arrays that the upgraded forms declare.

Imports System.Collections.Generic
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A string that always has its declared length: a longer value is cut off and a shorter one
    ''' padded with spaces. A new one holds spaces only.
    ''' </summary>
    Public Class FixedLengthString
        Private ReadOnly _length As Integer
        Private _value As String

        Public Sub New(ByVal MaxChars As Integer)
            _length = MaxChars
            _value = New String(" "c, MaxChars)
        End Sub

        Public Property Value() As String
            Get
                Return _value
            End Get
            Set(ByVal text As String)
                If text Is Nothing Then text = ""
                If text.Length >= _length Then
                    _value = text.Substring(0, _length)
                Else
                    _value = text.PadRight(_length)
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _value
        End Function
    End Class

    ''' <summary>
    ''' The VB6 functions. Being a module, its members can also be reached as VB6.Format and so on.
    ''' </summary>
    Public Module Support
        Private _dpiX As Single
        Private _dpiY As Single

        ''' <summary>
        ''' VB6's Format. VB6 picks the kind of formatting from the style, so a date given a number
        ''' style (for example "00-00-00") is formatted as its serial day number. Everything else is
        ''' handed on to Strings.Format.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is Date AndAlso Style.IndexOfAny({"0"c, "#"c}) >= 0 Then
                Return Strings.Format(CDate(Expression).ToOADate(), Style)
            End If
            Return Strings.Format(Expression, Style)
        End Function

        ''' <summary>A copy of the font, bold or not bold.</summary>
        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            Dim style As FontStyle = CurrentFont.Style
            If Bold Then
                style = style Or FontStyle.Bold
            Else
                style = style And Not FontStyle.Bold
            End If
            Return New Font(CurrentFont, style)
        End Function

        ''' <summary>A copy of the font with the size in points changed.</summary>
        Public Function FontChangeSize(ByVal CurrentFont As Font, ByVal Size As Single) As Font
            Return New Font(CurrentFont.FontFamily, Size, CurrentFont.Style, GraphicsUnit.Point, _
                            CurrentFont.GdiCharSet, CurrentFont.GdiVerticalFont)
        End Function

        ''' <summary>Pixels across the screen to twips (1440 twips to the inch).</summary>
        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            ReadScreenDpi()
            Return X * 1440.0 / _dpiX
        End Function

        ''' <summary>Pixels down the screen to twips (1440 twips to the inch).</summary>
        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            ReadScreenDpi()
            Return Y * 1440.0 / _dpiY
        End Function

        Private Sub ReadScreenDpi()
            If _dpiX > 0 Then Return
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                _dpiY = g.DpiY
                _dpiX = g.DpiX
            End Using
        End Sub

        ''' <summary>Replaces the text of the item at Index in a ComboBox or ListBox.</summary>
        Public Sub SetItemString(ByVal LB As ListControl, ByVal Index As Integer, ByVal Item As String)
            If TypeOf LB Is ComboBox Then
                CType(LB, ComboBox).Items(Index) = Item
            ElseIf TypeOf LB Is ListBox Then
                CType(LB, ListBox).Items(Index) = Item
            Else
                Throw New ArgumentException("SetItemString needs a ComboBox or ListBox.", "LB")
            End If
        End Sub
    End Module

    ''' <summary>
    ''' What the control arrays share: members kept by Short index, and the members' events wired to
    ''' the array when they are added, so that the array raises them with the member as sender.
    ''' </summary>
    Public MustInherit Class ControlArrayBase(Of T As Class)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _items As New Dictionary(Of Short, T)

        Protected Sub New(ByVal Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        ''' <summary>The member at Index.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return _items(Index)
            End Get
        End Property

        ''' <summary>The number of members.</summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>Puts the member at Index and wires its events to the array.</summary>
        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            _items(Index) = o
            HookEvents(o)
        End Sub

        ''' <summary>The index of the member, or -1 when it is not in the array.</summary>
        Public Function GetIndex(ByVal o As T) As Short
            For Each pair As KeyValuePair(Of Short, T) In _items
                If pair.Value Is o Then Return pair.Key
            Next
            Return -1
        End Function

        ''' <summary>Adds the array's handlers to a member's events.</summary>
        Protected Overridable Sub HookEvents(ByVal o As T)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArrayBase(Of Label)

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As Label)
            AddHandler o.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits ControlArrayBase(Of Button)

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As Button)
            AddHandler o.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits ControlArrayBase(Of TextBox)

        Public Event TextChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As TextBox)
            AddHandler o.TextChanged, Sub(sender, e) RaiseEvent TextChanged(sender, e)
        End Sub
    End Class

    Public Class ComboBoxArray
        Inherits ControlArrayBase(Of ComboBox)

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As ComboBox)
            AddHandler o.SelectedIndexChanged, Sub(sender, e) RaiseEvent SelectedIndexChanged(sender, e)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArrayBase(Of RadioButton)

        Public Event CheckedChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As RadioButton)
            AddHandler o.CheckedChanged, Sub(sender, e) RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits ControlArrayBase(Of CheckBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits ControlArrayBase(Of GroupBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class PanelArray
        Inherits ControlArrayBase(Of Panel)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits ControlArrayBase(Of PictureBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class TimerArray
        Inherits ControlArrayBase(Of Timer)

        Public Event Tick As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As Timer)
            AddHandler o.Tick, Sub(sender, e) RaiseEvent Tick(sender, e)
        End Sub
    End Class

    Public Class ToolStripMenuItemArray
        Inherits ControlArrayBase(Of ToolStripMenuItem)

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(ByVal o As ToolStripMenuItem)
            AddHandler o.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub
    End Class

End Namespace
