Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedures of the barcode control (CodBarras) and of the RMA notes control (gestionrma), one statement each:
    ''' gestion_NuevoCodBarras: A new barcode of an article (the barcode control's NuevaLinea). Returns the rows inserted.
    ''' gestion_BorraCodBarras: Deletes the barcode whose idcodigo is @Registro (the barcode control's BorraLinea).
    ''' Returns the rows deleted, 0 when it is not there.
    ''' gestion_NuevoGestionRMA: A new RMA note of a serial number (the RMA control's NuevoGestionRMA). Returns the rows
    ''' inserted.
    ''' gestion_ActualizaGestionRMA: Overwrites the RMA note whose idcodigo is @idcodigo (the RMA control's
    ''' ActualizaGestionRMA). Returns the rows updated, 0 when it is not there.
    ''' gestion_BorraLineaGestion: Deletes the RMA note whose idcodigo is @idcodigo (the RMA control's
    ''' BorraLineaGestionRMA). Returns the rows deleted.
    ''' </summary>
    Private Function ProcedimientosGestionCodBarrasRMA() As String()
        Return New String() {
            "CREATE PROCEDURE  gestion_NuevoCodBarras(@nli int = 0,@descripcion nvarchar(250) = '',@fecha datetime = '1900-01-01'," & _
                "@idarticulo nvarchar(50) = '',@ean nvarchar(50) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO codbarras(nli,descripcion,fecha," & _
                "idarticulo,ean) VALUES (@nli,@descripcion,@fecha,@idarticulo,@ean) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraCodBarras(@Registro int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM codbarras " & _
                "WHERE idcodigo=@Registro RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_NuevoGestionRMA(@nserie nvarchar(250) = '',@descripcion nvarchar(1000) = '',@fecha datetime = '1900-01-01'," & _
                "@nli int = 0,@idusuario int = 0,@archivos nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON INSERT INTO nserie2(nserie,descripcion," & _
                "fecha,nli,idusuario,archivos) VALUES (@nserie,@descripcion,@fecha,@nli,@idusuario,@archivos) RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_ActualizaGestionRMA(@idcodigo int = 0,@nserie nvarchar(250) = '',@descripcion nvarchar(1000) = ''," & _
                "@fecha datetime = '1900-01-01',@nli int = 0,@idusuario int = 0,@archivos nvarchar(250) = '') WITH ENCRYPTION AS SET NOCOUNT ON " & _
                "UPDATE nserie2 SET nserie=@nserie,descripcion=@descripcion,fecha=@fecha,nli=@nli,idusuario=@idusuario,archivos=@archivos " & _
                "WHERE idcodigo=@idcodigo RETURN @@ROWCOUNT",
            "CREATE PROCEDURE  gestion_BorraLineaGestion(@idcodigo int = 0) WITH ENCRYPTION AS SET NOCOUNT ON DELETE FROM nserie2 " & _
                "WHERE idcodigo=@idcodigo RETURN @@ROWCOUNT"}
    End Function
End Class
