' Stand-in for the ActiveX control wrappers AxMSMAPI (MAPI session and messages) and
' AxAcroPDFLib (PDF viewer). These are plain controls that do nothing: e-mail goes through SMTP
' elsewhere in the program, and the PDF viewer is declared on a form but never created.

Option Strict On

Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.AxMSMAPI

    ''' <summary>MAPI session control. The designer only sets Control properties and calls
    ''' BeginInit/EndInit, which do nothing here.</summary>
    Public Class AxMAPISession
        Inherits Control
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>MAPI messages control. The designer only sets Control properties and calls
    ''' BeginInit/EndInit, which do nothing here.</summary>
    Public Class AxMAPIMessages
        Inherits Control
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace Global.AxAcroPDFLib

    ''' <summary>PDF viewer control. The program only declares a field of this type.</summary>
    Public Class AxAcroPDF
        Inherits Control
    End Class

End Namespace
