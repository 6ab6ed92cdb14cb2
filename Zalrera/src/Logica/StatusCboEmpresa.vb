' Docks a combo box in one status bar panel the same way as StatusBarG: the constructor reparents
' the box into the bar, calls Resize, then shows it. Resize reads the panel's rectangle with
' SB_GETRECT and puts the box at the panel's top-left corner.
Namespace Logica
Class StatusCboEmpresa


  Public cboEmpresa As ComboBox
  Public StatusBar As StatusBar
  Public Panel As Integer
  Public Margin As Integer

  Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" _
     (ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, _
  ByRef lParam As RECT) As Long

  Private Const WM_USER As Long = &H400&
  Private Const SB_GETRECT As Long = WM_USER + 10

  Public Sub New(ByRef CboE As ComboBox, ByRef sb As StatusBar, Optional ByRef intPanelNumber As Integer = 0, Optional ByVal intMargin As Integer = 2)
    MyBase.New()
    Me.cboEmpresa = CboE
    Me.StatusBar = sb
    Me.Panel = intPanelNumber
    Me.Margin = intMargin
    
    ' Ajustamos el Cbo al Statusbar
    Me.cboEmpresa.Parent = Me.StatusBar
    Me.Resize()
    Me.cboEmpresa.Visible = True


  End Sub

  Public Sub Resize()

    Dim Rc As RECT
    Dim lngHandle As IntPtr = Me.StatusBar.Handle
    SendMessage(lngHandle.ToInt32, SB_GETRECT, Panel, Rc)

    With Me.cboEmpresa
      .Left = Rc.Left
      .Top = Rc.Top
      ' Only the height shrinks, by 2 pixels, so a panel from Top 2 to Bottom 22 yields Height 18.
      ' The width stays at 200 however wide the panel is.
      .Height = Rc.Bottom - Rc.Top - 2
      .Width = 200

    End With

  End Sub

  Private Structure RECT
    Friend Left As Integer
    Friend Top As Integer
    Friend Right As Integer
    Friend Bottom As Integer
  End Structure

End Class
End Namespace
