' Stand-in for Telerik's WinForms controls (namespace Telerik.WinControls), written from this code
' base's callers and built on System.Windows.Forms. Not the vendor's code.

Namespace Telerik.WinControls

    ''' <summary>What a button shows. Value 2 is Image (the designers write it as CType(2, DisplayStyle)).</summary>
    Public Enum DisplayStyle
        Text = 1
        Image = 2
        ImageAndText = 3
    End Enum

    ''' <summary>Visibility of a menu item.</summary>
    Public Enum ElementVisibility
        Visible = 0
    End Enum

    ''' <summary>How an element fills its background.</summary>
    Public Enum GradientStyles
        Solid = 0
    End Enum

    ''' <summary>Which value ResetValue clears.</summary>
    Public Enum ValueResetFlags
        Local = 1
    End Enum

    ''' <summary>A property that an element can reset to its default (see LightVisualElement).</summary>
    Public NotInheritable Class RadProperty
        Public ReadOnly Property Name As String

        Friend Sub New(Nombre As String)
            Name = Nombre
        End Sub
    End Class

    ''' <summary>A child element of a control (RadPageView.GetChildAt).</summary>
    Public Class RadElement
    End Class

    ''' <summary>An item of a menu: a ToolStripMenuItem.</summary>
    Public MustInherit Class RadItem
        Inherits ToolStripMenuItem
    End Class

End Namespace
