' Stand-in for Telerik's WinForms controls (Telerik.WinControls.UI.RadGridView and the objects reached
' through it), written from this code base's callers and built on System.Windows.Forms.DataGridView.
' Not the vendor's code.
Imports System.ComponentModel
Imports Telerik.WinControls.Data

Namespace Telerik.WinControls.UI

    ''' <summary>
    ''' A DataGridView that shows the GridView*Column columns of its MasterTemplate, bound to
    ''' MasterTemplate.DataSource. Rows(i).Cells(n) counts every column, hidden ones too, in the order
    ''' they were added. CellClick, CellDoubleClick and CellFormatting carry the Telerik-shaped
    ''' arguments; what a CellFormatting handler sets on e.CellElement is drawn in the cell.
    ''' </summary>
    Public Class RadGridView
        Inherits DataGridView

        Public Shadows Event CellClick(sender As Object, e As GridViewCellEventArgs)
        Public Shadows Event CellDoubleClick(sender As Object, e As GridViewCellEventArgs)
        Public Shadows Event CellFormatting(sender As Object, e As CellFormattingEventArgs)

        Private ReadOnly oPlantilla As MasterGridViewTemplate
        Private ReadOnly oFilas As GridViewRowCollection
        Private ReadOnly oTabla As GridTableElement

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToDeleteRows = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            oPlantilla = New MasterGridViewTemplate(Me)
            oFilas = New GridViewRowCollection(Me)
            oTabla = New GridTableElement(Me)
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property MasterTemplate As MasterGridViewTemplate
            Get
                Return oPlantilla
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Shadows ReadOnly Property Rows As GridViewRowCollection
            Get
                Return oFilas
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property TableElement As GridTableElement
            Get
                Return oTabla
            End Get
        End Property

        ''' <summary>The grid's background (the DataGridView keeps it in BackgroundColor).</summary>
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
                MyBase.BackColor = value
                BackgroundColor = value
            End Set
        End Property

        ''' <summary>Row highlight under the mouse. Appearance only: kept as a value.</summary>
        <DefaultValue(True)>
        Public Property EnableHotTracking As Boolean = True

        ''' <summary>The panel where columns are dropped to group. This grid does not group: kept as a value.</summary>
        <DefaultValue(True)>
        Public Property ShowGroupPanel As Boolean = True

        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            RaiseEvent CellClick(Me, New GridViewCellEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            RaiseEvent CellDoubleClick(Me, New GridViewCellEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                MyBase.OnCellFormatting(e)
                Return
            End If
            Dim Columna As GridViewColumn = TryCast(Columns(e.ColumnIndex), GridViewColumn)
            Dim EsTexto As Boolean = e.DesiredType Is GetType(String)
            ' FormatString is a composite format ("{0:C2} "), applied to the cell's value.
            Dim Datos As GridViewDataColumn = TryCast(Columna, GridViewDataColumn)
            If EsTexto AndAlso Datos IsNot Nothing AndAlso Not String.IsNullOrEmpty(Datos.FormatString) AndAlso
                e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                e.Value = String.Format(Datos.FormatString, e.Value)
                e.FormattingApplied = True
            End If
            MyBase.OnCellFormatting(e)

            Dim Fila As New GridViewRowInfo(MyBase.Rows(e.RowIndex))
            Dim Celda As New GridCellElement(e.ColumnIndex, Columna, Fila)
            RaiseEvent CellFormatting(Me, New CellFormattingEventArgs(e.RowIndex, Fila, Celda))

            ' A colour the handler sets is drawn on selected rows too.
            If Not Celda.ForeColor.IsEmpty Then
                e.CellStyle.ForeColor = Celda.ForeColor
                e.CellStyle.SelectionForeColor = Celda.ForeColor
            End If
            If Celda.DrawFill AndAlso Not Celda.BackColor.IsEmpty Then
                e.CellStyle.BackColor = Celda.BackColor
                e.CellStyle.SelectionBackColor = Celda.BackColor
            End If
            If Celda.Image IsNot Nothing AndAlso GetType(Image).IsAssignableFrom(e.DesiredType) Then
                e.Value = Celda.Image
                e.FormattingApplied = True
            End If
            If Celda.Text IsNot Nothing AndAlso EsTexto Then
                e.Value = Celda.Text
                e.FormattingApplied = True
            End If
        End Sub
    End Class

    ''' <summary>The grid's settings and columns (RadGridView.MasterTemplate).</summary>
    Public Class MasterGridViewTemplate
        Implements ISupportInitialize

        Private ReadOnly oGrid As RadGridView
        Private ReadOnly oColumnas As GridViewColumnCollection
        Private bolAlterno As Boolean
        Private bolOrdenar As Boolean = True

        Friend Sub New(Grid As RadGridView)
            oGrid = Grid
            oColumnas = New GridViewColumnCollection(Grid)
        End Sub

        Public ReadOnly Property Columns As GridViewColumnCollection
            Get
                Return oColumnas
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return oGrid.DataSource
            End Get
            Set(value As Object)
                oGrid.DataSource = value
            End Set
        End Property

        Public Property AllowAddNewRow As Boolean
            Get
                Return oGrid.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                oGrid.AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowColumnReorder As Boolean
            Get
                Return oGrid.AllowUserToOrderColumns
            End Get
            Set(value As Boolean)
                oGrid.AllowUserToOrderColumns = value
            End Set
        End Property

        Public Property ShowRowHeaderColumn As Boolean
            Get
                Return oGrid.RowHeadersVisible
            End Get
            Set(value As Boolean)
                oGrid.RowHeadersVisible = value
            End Set
        End Property

        ''' <summary>Every other row drawn in a light tint.</summary>
        Public Property EnableAlternatingRowColor As Boolean
            Get
                Return bolAlterno
            End Get
            Set(value As Boolean)
                bolAlterno = value
                oGrid.AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.FromArgb(241, 245, 250), Color.Empty)
            End Set
        End Property

        ''' <summary>Clicking a header sorts by that column (each column's AllowSort too).</summary>
        Public Property EnableSorting As Boolean
            Get
                Return bolOrdenar
            End Get
            Set(value As Boolean)
                bolOrdenar = value
                For Each Columna As DataGridViewColumn In oGrid.Columns
                    Dim Datos As GridViewDataColumn = TryCast(Columna, GridViewDataColumn)
                    If Datos IsNot Nothing Then Datos.AplicaOrden()
                Next
            End Set
        End Property

        ''' <summary>The filter row. This grid does not filter: kept as a value.</summary>
        Public Property EnableFiltering As Boolean

        ''' <summary>Grouping by column. This grid does not group: kept as a value.</summary>
        Public Property EnableGrouping As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The columns of the grid (MasterTemplate.Columns).</summary>
    Public Class GridViewColumnCollection
        Private ReadOnly oGrid As RadGridView

        Friend Sub New(Grid As RadGridView)
            oGrid = Grid
        End Sub

        Public Sub AddRange(Columnas As GridViewDataColumn())
            oGrid.Columns.AddRange(Columnas)
            For Each Columna As GridViewDataColumn In Columnas
                Columna.AplicaOrden()
            Next
        End Sub
    End Class

    ''' <summary>The grid's table area (RadGridView.TableElement).</summary>
    Public Class GridTableElement
        Private ReadOnly oGrid As DataGridView

        Friend Sub New(Grid As DataGridView)
            oGrid = Grid
        End Sub

        ''' <summary>Scrolls so that the row is the first one shown.</summary>
        Public Sub ScrollToRow(Row As GridViewRowInfo)
            oGrid.FirstDisplayedScrollingRowIndex = Row.Fila.Index
        End Sub
    End Class

End Namespace
