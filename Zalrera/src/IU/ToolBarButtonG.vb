' Subclasses the Windows Forms toolbar button, adding only a parameterless constructor.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System

Namespace IU

    Public Class ToolBarButtonG
        Inherits System.Windows.Forms.ToolBarButton

        Public Sub New()
            MyBase.New()

        End Sub

    End Class

End Namespace
