' Stand-in for Telerik's WinForms controls (Telerik.WinControls.UI.RadPageView and its pages), written
' from this code base's callers and built on System.Windows.Forms.TabControl. Not the vendor's code.
Imports System.ComponentModel
Imports Telerik.WinControls

Namespace Telerik.WinControls.UI

    ''' <summary>A TabControl whose pages are RadPageViewPage; GetChildAt(0) is its strip of tabs.</summary>
    Public Class RadPageView
        Inherits TabControl
        Implements ISupportInitialize

        Private ReadOnly oTira As New RadPageViewStripElement()

        Public Sub New()
            ' The pages' ToolTipText shows over their tabs.
            ShowToolTips = True
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedPage As RadPageViewPage
            Get
                Return TryCast(SelectedTab, RadPageViewPage)
            End Get
            Set(value As RadPageViewPage)
                SelectedTab = value
            End Set
        End Property

        ''' <summary>The view's elements: 0 is the strip of tabs.</summary>
        Public Function GetChildAt(index As Integer) As RadElement
            Return New RadElement() {oTira}(index)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A page of RadPageView: a TabPage.</summary>
    Public Class RadPageViewPage
        Inherits TabPage
    End Class

    ''' <summary>The strip of tabs of a RadPageView.</summary>
    Public Class RadPageViewStripElement
        Inherits RadElement

        ''' <summary>Which scroll/close buttons the strip shows. The tab strip has its own: kept as a value.</summary>
        Public Property StripButtons As StripViewButtons
    End Class

    ''' <summary>The buttons of a page strip (the designers only store a numeric value).</summary>
    <Flags>
    Public Enum StripViewButtons
        None = 0
    End Enum

End Namespace
