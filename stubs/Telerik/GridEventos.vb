' Stand-in for Telerik's WinForms controls (the grid's event arguments and cell element), written from
' this code base's callers. Not the vendor's code.
Imports Telerik.WinControls
Imports Telerik.WinControls.Data

Namespace Telerik.WinControls.UI

    ''' <summary>Arguments of RadGridView.CellClick / CellDoubleClick (-1 for a header).</summary>
    Public Class GridViewCellEventArgs
        Inherits EventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer

        Friend Sub New(RowIndex As Integer, ColumnIndex As Integer)
            Me.RowIndex = RowIndex
            Me.ColumnIndex = ColumnIndex
        End Sub
    End Class

    ''' <summary>Arguments of RadGridView.CellFormatting: the row and the cell being drawn.</summary>
    Public Class CellFormattingEventArgs
        Inherits EventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property Row As GridViewRowInfo
        Public ReadOnly Property CellElement As GridCellElement

        Friend Sub New(RowIndex As Integer, Row As GridViewRowInfo, CellElement As GridCellElement)
            Me.RowIndex = RowIndex
            Me.Row = Row
            Me.CellElement = CellElement
        End Sub
    End Class

    ''' <summary>
    ''' How an element is drawn. A property left unset (or reset with ResetValue) keeps the default
    ''' look; BackColor is painted when DrawFill is on.
    ''' </summary>
    Public Class LightVisualElement
        Public Shared ReadOnly BackColorProperty As New RadProperty("BackColor")
        Public Shared ReadOnly GradientStyleProperty As New RadProperty("GradientStyle")
        Public Shared ReadOnly DrawFillProperty As New RadProperty("DrawFill")
        Public Shared ReadOnly ForeColorProperty As New RadProperty("ForeColor")

        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property DrawFill As Boolean = True
        ''' <summary>The fill's gradient. The fill is always solid: kept as a value.</summary>
        Public Property GradientStyle As GradientStyles = GradientStyles.Solid
        Public Property Image As Image
        Public Property Text As String

        ''' <summary>Puts a property back to its default.</summary>
        Public Sub ResetValue([Property] As RadProperty, Flags As ValueResetFlags)
            If [Property] Is BackColorProperty Then
                BackColor = Color.Empty
            ElseIf [Property] Is GradientStyleProperty Then
                GradientStyle = GradientStyles.Solid
            ElseIf [Property] Is DrawFillProperty Then
                DrawFill = True
            ElseIf [Property] Is ForeColorProperty Then
                ForeColor = Color.Empty
            End If
        End Sub
    End Class

    ''' <summary>The cell being formatted: its column, its row and how it is drawn.</summary>
    Public Class GridCellElement
        Inherits LightVisualElement

        Public ReadOnly Property ColumnIndex As Integer
        Public ReadOnly Property ColumnInfo As GridViewColumn
        Public ReadOnly Property RowInfo As GridViewRowInfo

        Friend Sub New(ColumnIndex As Integer, ColumnInfo As GridViewColumn, RowInfo As GridViewRowInfo)
            Me.ColumnIndex = ColumnIndex
            Me.ColumnInfo = ColumnInfo
            Me.RowInfo = RowInfo
        End Sub
    End Class

End Namespace
