Imports Zalrera.Datos 'impotamos el necameSpace de datos desde el qu cargamos 
'las tablas
Namespace Logica
Public Class LeeError
  'Deveolve le valor del nodo leido.
  Public Function LeError(ByVal LeeKey As String) As String
    With New Entorno()

      Dim xml As ArchivoXml
      xml = New ArchivoXml(.NombreExe() & ".config", True)
      ' The language code comes from the application's own configuration file.
      Dim strIdioma As String = xml.Lee("Idioma").Valor
      xml.Dispose()
      xml = Nothing

      ' A language code of "es" opens "error_es.config".
      xml = New ArchivoXml("error_" & strIdioma & ".config", True)

      LeError = xml.Lee(LeeKey).Valor

    End With
  End Function

End Class
End Namespace
