Namespace DSCampanaTableAdapters

    ''' <summary>Loads the loyalty campaigns (gestion table campana) by their activar flag.</summary>
    Public Class campanaTableAdapter
        Inherits Global.LineasTPVSTD.AdaptadorGestion

        Public Overridable Function Fill(ByVal dataTable As DSCampana.campanaDataTable, ByVal activar As Boolean) As Integer
            Return Llena(dataTable, "SELECT * FROM campana WHERE activar = @activar", "@activar", activar)
        End Function
    End Class

End Namespace
