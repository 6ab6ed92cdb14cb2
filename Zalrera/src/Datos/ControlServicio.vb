Imports System.ServiceProcess
Imports System
Imports System.ServiceProcess.ServiceController

Namespace Datos
    Public Class ControlServicio

        ' **************************************************************************
        ' Función     : ControlaServicio
        ' Descripción : Para el servicio en un nodo si está en ejecución
        ' Parametros  : Maquina - Nombre del nodo sobre el que trabajamos.
        '             : Servicio - Nombre del servicio que buscamos
        '             : Valor - no se utiliza
        ' Retorno     : False
        ' **************************************************************************
        Public Function ControlaServicio(ByVal Maquina As String, ByVal Servicio As String, _
                                         ByVal Valor As Integer) As Boolean
            ' The function never assigns a result, so it always returns False.
            Using servControler As New ServiceController(Servicio)

                servControler.MachineName = Maquina
                ' Refresh drops any cached status so the check reads the target machine's current
                ' state.
                servControler.Refresh()
                If servControler.Status = ServiceControllerStatus.Running Then
                    ' Stop only requests the stop and does not wait for the service to reach Stopped.
                    servControler.Stop()

                End If
            End Using
        End Function

    End Class
End Namespace
