' Stand-in for Telerik's WinForms controls (Telerik.WinControls.UI.RadTextBox), written from this
' code base's callers and built on System.Windows.Forms. Not the vendor's code.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    ''' <summary>A TextBox with a NullText hint; it raises the TextBox events with itself as sender.</summary>
    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize

        ''' <summary>The hint shown by the vendor's box while it is empty. Appearance only: kept as a value.</summary>
        <DefaultValue("")>
        Public Property NullText As String = ""

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
