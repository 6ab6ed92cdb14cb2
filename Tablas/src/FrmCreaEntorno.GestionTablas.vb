Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures that Tablas itself and the data layer call on any database, here for gestion, with the same
    ''' bodies as the zalrera and contabilidad ones:
    ''' gestion_UltimoId: the last identity value of table @Tabla as the RETURN value, 0 when the table has none
    ''' (Existe.LeeUltimoId, FrmCargandoTablas.ObtenerUltimoId with a gestion table number).
    ''' INDEX_OBJECT_ID: the object_id of table @tableName when it has an index named @indexName, otherwise 0
    ''' (FrmCargandoTablas.ExisteIndice).
    ''' </summary>
    Private Function ProcedimientosGestionTablas() As String()
        Return New String() {
            "CREATE PROCEDURE  gestion_UltimoId(@Tabla nvarchar(50)='') WITH ENCRYPTION AS SET NOCOUNT ON DECLARE @Ultimonumero numeric SET @Ultimonumero = (select IDENT_CURRENT(@Tabla)) RETURN @Ultimonumero",
            "CREATE PROCEDURE INDEX_OBJECT_ID (@tableName VARCHAR(128),@indexName VARCHAR(128)) WITH ENCRYPTION AS SET NOCOUNT ON BEGIN DECLARE @objectId INT SELECT @objectId = i.object_id FROM sys.indexes i WHERE i.object_id = OBJECT_ID(@tableName) AND i.name = @indexName RETURN @objectId END"
        }
    End Function
End Class
