' Stand-in for Telerik's WinForms controls (the rows and cells reached through RadGridView.Rows and
' CellFormattingEventArgs), written from this code base's callers and built on
' System.Windows.Forms.DataGridView. Not the vendor's code.

' The grid's data as the callers read and write it: rows and their cells' values. They are the whole
' content of Telerik.WinControls.Data, the namespace LineasTPVSTD imports.
Namespace Telerik.WinControls.Data

    ''' <summary>The data rows of the grid (the new-row placeholder is not one of them).</summary>
    Public Class GridViewRowCollection
        Implements IEnumerable(Of GridViewRowInfo)

        Private ReadOnly oGrid As DataGridView

        Friend Sub New(Grid As DataGridView)
            oGrid = Grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As GridViewRowInfo
            Get
                Return New GridViewRowInfo(oGrid.Rows(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of GridViewRowInfo) Implements IEnumerable(Of GridViewRowInfo).GetEnumerator
            Return (From Fila As DataGridViewRow In oGrid.Rows Where Not Fila.IsNewRow Select New GridViewRowInfo(Fila)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>One row of the grid.</summary>
    Public Class GridViewRowInfo
        Friend ReadOnly Fila As DataGridViewRow

        Friend Sub New(Fila As DataGridViewRow)
            Me.Fila = Fila
        End Sub

        Public ReadOnly Property Cells As GridViewCellInfoCollection
            Get
                Return New GridViewCellInfoCollection(Fila.Cells)
            End Get
        End Property

        Public Property IsSelected As Boolean
            Get
                Return Fila.Selected
            End Get
            Set(value As Boolean)
                If Fila.Selected <> value Then Fila.Selected = value
            End Set
        End Property
    End Class

    ''' <summary>The cells of a row, by column position or column Name.</summary>
    Public Class GridViewCellInfoCollection
        Private ReadOnly oCeldas As DataGridViewCellCollection

        Friend Sub New(Celdas As DataGridViewCellCollection)
            oCeldas = Celdas
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As GridViewCellInfo
            Get
                Return New GridViewCellInfo(oCeldas(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As GridViewCellInfo
            Get
                Return New GridViewCellInfo(oCeldas(name))
            End Get
        End Property
    End Class

    ''' <summary>One cell; Value reads and writes the bound field.</summary>
    Public Class GridViewCellInfo
        Private ReadOnly oCelda As DataGridViewCell

        Friend Sub New(Celda As DataGridViewCell)
            oCelda = Celda
        End Sub

        Public Property Value As Object
            Get
                Return oCelda.Value
            End Get
            Set(value As Object)
                ' Writing the value it already holds changes nothing (and would repaint the row).
                If Not Object.Equals(oCelda.Value, value) Then oCelda.Value = value
            End Set
        End Property
    End Class

End Namespace
