' A MenuItem subclass that switches on owner drawing and carries a position value. Reading
' Posicion writes any non-negative stored value into the base Index, moving the item within its
' parent. A negative value such as the designer default of -1 leaves the order unchanged.
Imports System.Windows.Forms
Imports Zalrera.IU
Imports System.ComponentModel
Namespace Logica
Public Class MenuItemG
    Inherits System.Windows.Forms.MenuItem
    Public intgPosicion As Integer
    Public Sub New()
        MyBase.New()
        MyBase.OwnerDraw = True

    End Sub

    <System.ComponentModel.Category("ZalreRa"), _
     System.ComponentModel.DefaultValue(-1), _
     System.ComponentModel.Description("Posición en el menú")> _
    Public Property Posicion() As Integer
        Get
            If intgPosicion >= 0 Then
                MyBase.Index = intgPosicion
            End If
            Return intgPosicion
        End Get
        Set(ByVal Value As Integer)
            intgPosicion = Value
        End Set
    End Property
End Class
End Namespace
