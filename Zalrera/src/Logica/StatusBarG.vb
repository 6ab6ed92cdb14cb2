' Places a control inside one status bar panel: the constructor makes the bar the control's
' parent, sizes the control with Resize and only then shows it. Resize asks the bar for the
' panel's rectangle through SendMessage and insets the control by Margen on every side, so it must
' run again whenever the bar changes size.
Namespace Logica
Public Class StatusBarG
  Public oControl As Control
  Public StatusBar As StatusBar
  Public Panel As Integer
  Public Margen As Integer

  Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" _
    (ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, _
ByRef lParam As RECTANGULO) As Long
  Public Const WM_USER As Long = &H400&
  Public Const SB_GETRECT As Long = WM_USER + 10 ' Obtiene el tamaño del Panel

  Public Sub New(ByRef oControl As Control, ByRef oStatusBar As StatusBar, Optional ByRef intPanel As Integer = 0, Optional ByVal intMargen As Integer = 2)
    Me.oControl = oControl
    Me.StatusBar = oStatusBar
    Me.Panel = intPanel
    Me.Margen = intMargen
    'Ajustamos el control al StatusBar
    Me.oControl.Parent = Me.StatusBar
    Me.Resize()
    Me.oControl.Visible = True
  End Sub

  Public Sub Resize()
    Dim Rc As RECTANGULO
    Dim lngHd As IntPtr = Me.StatusBar.Handle
    SendMessage(lngHd.ToInt32, SB_GETRECT, Panel, Rc)
    With Me.oControl
      .Left = Rc.Left + Margen
      .Top = Rc.Top + Margen
      ' For a panel from Left 100, Top 2 to Right 300, Bottom 22 with Margen 2, this gives Left
      ' 102, Top 4, Height 16, Width 196.
      .Height = Rc.Bottom - Rc.Top - (2 * Margen)
      .Width = Rc.Right - Rc.Left - (2 * Margen)
    End With
  End Sub

  Public Structure RECTANGULO
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer
  End Structure

End Class
End Namespace
