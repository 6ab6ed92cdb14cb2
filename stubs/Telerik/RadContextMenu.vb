' Stand-in for Telerik's WinForms controls (Telerik.WinControls.UI.RadContextMenu and RadMenuItem),
' written from this code base's callers and built on System.Windows.Forms.ContextMenuStrip. Not the
' vendor's code.
Imports System.ComponentModel
Imports Telerik.WinControls

Namespace Telerik.WinControls.UI

    ''' <summary>A ContextMenuStrip: Items.AddRange(RadItem()), Items(i).Enabled, Show(x, y) in screen coordinates.</summary>
    Public Class RadContextMenu
        Inherits ContextMenuStrip

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A menu item: a ToolStripMenuItem whose Items are its submenu.</summary>
    Public Class RadMenuItem
        Inherits RadItem

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return DropDownItems
            End Get
        End Property

        Private oVisibilidad As ElementVisibility = ElementVisibility.Visible

        Public Property Visibility As ElementVisibility
            Get
                Return oVisibilidad
            End Get
            Set(value As ElementVisibility)
                oVisibilidad = value
                Visible = (value = ElementVisibility.Visible)
            End Set
        End Property
    End Class

End Namespace
