' Shows a modal message box whose caption counts down the seconds left and which, once the count
' runs out, clicks its default button for the user. Each Show or ShowDialog overload stores the
' text, caption, seconds, font and button layout in fields, and ShowTheForm then picks the default
' button, sizes the form to the measured text, places it and lays out the visible buttons before
' showing it modally. A one-second timer started on Load decrements the shared seconds field and
' refreshes the caption and, optionally, the default button's label. Each button handler stores
' its DialogResult in a field and closes the form, and that field is what the callers get back.
Imports System.ComponentModel

Namespace Logica
Public Class MessageBoxTimer

    ' Fields
    Private m_intMinWidth As Int32
    Private m_intMinHeight As Int32
    ''' <summary>
    ''' Gap in pixels used around and between buttons, both for the minimum width and below the
    ''' buttons in the height sum.
    ''' </summary>
    Private Const m_intBUTTON_PADDING As Int32 = 4
    ''' <summary>
    ''' Gap in pixels between the message label and the button row in the needed-height sum.
    ''' </summary>
    Private Const m_intITEM_PADDING As Int32 = 10
    Private m_blnShowCountDownOnButton As Boolean
    Private m_fntDefaultFont As Font
    Private m_DefaultButton As Button
    ''' <summary>
    ''' Default button label without the countdown suffix, used as the base each time ShowCountDown
    ''' rewrites the label.
    ''' </summary>
    Private m_strDefaultButtonText As String
    ''' <summary>
    ''' Default button label as it was before showing, written back after the dialog closes so the
    ''' next showing starts from the plain label.
    ''' </summary>
    Private m_strDefaultButtonTextBeforeShowing As String
    Private m_strText As String
    Private m_strCaption As String
    ''' <summary>
    ''' Both the starting count and the seconds remaining, since the timer decrements this same
    ''' field while the dialog is open.
    ''' </summary>
    Private m_intSeconds As Int32
    Private m_fntFont As Font
    ''' <summary>
    ''' The value (-1, -1) means no fixed position was set and the form is centred in the working
    ''' area.
    ''' </summary>
    Private m_Location As Point
    Private m_Buttons As TimedMsgBoxButtons
    ''' <summary>
    ''' Tells the Closing handler whether a button closed the form; reset to False before each
    ''' showing.
    ''' </summary>
    Private m_blnFormClosedByButton As Boolean
    ''' <summary>
    ''' Result returned to the caller; preset by SetDefaultButton so a timeout or close box yields
    ''' the default button's result.
    ''' </summary>
    Private m_DialogResult As DialogResult
    Private m_intMaxWidth As Int32
    Private m_intMaxHeight As Int32

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Keeps the label's design-time font as the fallback for when no font is supplied.
        m_fntDefaultFont = lblText.Font
        ' Caps the form at the screen's working area, so the text is wrapped at this width and the
        ' height is clipped to it.
        m_intMaxWidth = SystemInformation.WorkingArea.Width
        m_intMaxHeight = SystemInformation.WorkingArea.Height
        m_Location = New Point(-1, -1)
    End Sub

    ''' <summary>
    ''' Chooses which buttons are shown, how they are spaced and which one is the default when none
    ''' is named.
    ''' </summary>
    Friend Enum TimedMsgBoxButtons
        AbortRetryIgnore
        OK
        OKCancel
        RetryCancel
        YesNo
        YesNoCancel
    End Enum

    ''' <summary>
    ''' None lets SetDefaultButton pick the default from the button layout instead.
    ''' </summary>
    Friend Enum TimedMsgBoxDefaultButtons
        Abort
        Retry
        Ignore
        Ok
        Cancel
        Yes
        No
        None
    End Enum

    ''' <summary>
    ''' Stores every argument in the fields that ShowTheForm reads, then shows the form and returns
    ''' the result of the button clicked or timed out.
    ''' </summary>
    Friend Overloads Function ShowDialog(ByVal Text As String,
        ByVal Caption As String,
        ByVal Seconds As Int32,
        ByVal Font As Font,
        ByVal Buttons As TimedMsgBoxButtons,
        Optional ByVal DefaultButton As TimedMsgBoxDefaultButtons = TimedMsgBoxDefaultButtons.None
        ) As DialogResult

        m_fntFont = Font
        m_strText = Text
        m_strCaption = Caption
        m_Buttons = Buttons
        m_intSeconds = Seconds

        Return ShowTheForm(DefaultButton)
    End Function

    ''' <summary>
    ''' Takes no layout argument, so the assignment below reads the Buttons property and keeps
    ''' whatever layout was set before, or the enum's first value when none was.
    ''' </summary>
    Friend Overloads Function ShowDialog(ByVal Text As String,
        ByVal Caption As String,
        ByVal Seconds As Int32,
        ByVal Font As Font
        ) As DialogResult

        ' Same field setup as the other overloads; a Nothing font is replaced later with the
        ' label's default font.
        m_fntFont = Font
        m_strText = Text
        m_strCaption = Caption
        m_Buttons = Buttons
        m_intSeconds = Seconds

        Return ShowTheForm(TimedMsgBoxDefaultButtons.None)
    End Function

    ''' <summary>
    ''' Behaves the same as the matching ShowDialog overload; both end in a modal showing through
    ''' ShowTheForm.
    ''' </summary>
    Friend Overloads Function Show(ByVal Text As String,
        ByVal Caption As String,
        ByVal Seconds As Int32,
        ByVal Font As Font,
        ByVal Buttons As TimedMsgBoxButtons,
        Optional ByVal DefaultButton As TimedMsgBoxDefaultButtons = TimedMsgBoxDefaultButtons.None
        ) As DialogResult

        m_fntFont = Font
        m_strText = Text
        m_strCaption = Caption
        m_Buttons = Buttons
        m_intSeconds = Seconds

        Return ShowTheForm(DefaultButton)
    End Function

    ''' <summary>
    ''' As with the four-argument ShowDialog, the layout comes from the Buttons property rather than
    ''' from an argument.
    ''' </summary>
    Friend Overloads Function Show(ByVal Text As String,
        ByVal Caption As String,
        ByVal Seconds As Int32,
        ByVal Font As Font
        ) As DialogResult

        m_fntFont = Font
        m_strText = Text
        m_strCaption = Caption
        m_Buttons = Buttons
        m_intSeconds = Seconds

        Return ShowTheForm(TimedMsgBoxDefaultButtons.None)
    End Function

    ''' <summary>
    ''' Has no font argument: a font set earlier through the Font property is kept, otherwise the
    ''' label's default font is used.
    ''' </summary>
    Friend Overloads Function Show(ByVal Text As String,
        ByVal Caption As String,
        ByVal Seconds As Int32,
        ByVal Buttons As TimedMsgBoxButtons,
        Optional ByVal DefaultButton As TimedMsgBoxDefaultButtons = TimedMsgBoxDefaultButtons.None
        ) As DialogResult

        If m_fntFont Is Nothing Then m_fntFont = m_fntDefaultFont

        m_strText = Text
        m_strCaption = Caption
        m_Buttons = Buttons
        m_intSeconds = Seconds

        Return ShowTheForm(DefaultButton)
    End Function

    ''' <summary>
    ''' Order matters here: the default button must be chosen before ShowCountDown reads it, and the
    ''' form must be sized before CenterForm and CenterButtons use its width and height.
    ''' </summary>
    Private Function ShowTheForm(ByVal theDefaultButton As TimedMsgBoxDefaultButtons) As DialogResult

        If m_fntFont Is Nothing Then m_fntFont = m_fntDefaultFont

        With lblText
            .Font = m_fntFont
            .Text = m_strText
        End With

        ' Caption shows the starting count, e.g. caption "Save" with 10 seconds gives "Save (10)".
        MyBase.Text = m_strCaption & " (" & m_intSeconds.ToString & ")"

        lblText.Text = m_strText

        SetDefaultButton(theDefaultButton)
        ' Adds the starting count to the default button's label when that option is on.
        ShowCountDown()
        SetOptimumSize()
        CenterForm()
        CenterButtons()

        m_blnFormClosedByButton = False
        ' Blocks until a button handler or the timer closes the form.
        Me.ShowDialog()
        ' Strips the countdown suffix from the default button so a later showing does not stack
        ' suffixes.
        m_DefaultButton.Text = m_strDefaultButtonTextBeforeShowing

        Return m_DialogResult
    End Function


    Private Sub TimedMessageBox_Load(ByVal sender As Object,
        ByVal e As System.EventArgs
        ) Handles MyBase.Load

        ' A count of zero or less starts no timer, so the dialog waits for a button with no
        ' timeout.
        If m_intSeconds > 0 Then
            Timer1.Interval = 1000
            Timer1.Start()
        End If
    End Sub

    Private Sub TimedMessageBox_Closing(ByVal sender As Object,
        ByVal e As CancelEventArgs
        ) Handles MyBase.Closing

        ' Closing by any other route, such as the title bar's close box, goes through the default
        ' button so m_DialogResult still matches it.
        If m_blnFormClosedByButton = False Then
            m_DefaultButton.PerformClick()
        End If

        ' Stops the countdown so no further tick fires once the form is closing.
        Timer1.Stop()
    End Sub

    Private Sub TimedMessageBox_Activated(ByVal sender As Object,
       ByVal e As System.EventArgs
       ) Handles MyBase.Activated

        ' Set focus to a default button
        m_DefaultButton.Focus()
    End Sub

    ''' <summary>
    ''' Runs once per second. With 3 seconds the caption shows 2, 1 and 0 on the first three ticks;
    ''' the fourth tick takes the count to -1, stops the timer and clicks the default button.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles Timer1.Tick

        m_intSeconds = m_intSeconds - 1

        If m_intSeconds < 0 Then
            Timer1.Stop()
            m_DefaultButton.PerformClick()
        End If

        MyBase.Text = m_strCaption & " (" & m_intSeconds.ToString & ")"

        ShowCountDown()
    End Sub

    ''' <summary>
    ''' Rebuilds the label from the stored plain text each time, so the suffix is replaced rather
    ''' than appended, e.g. "OK (5)" becomes "OK (4)".
    ''' </summary>
    Private Sub ShowCountDown()
        If m_blnShowCountDownOnButton Then
            m_DefaultButton.Text =
              m_strDefaultButtonText & " (" & m_intSeconds & ")"

        End If
    End Sub

    ''' <summary>
    ''' Centres in the working area only while the Location property still holds the (-1, -1) set by
    ''' the constructor, e.g. a 400 px wide form in a 1920 px area gets X = 760.
    ''' </summary>
    Private Sub CenterForm()
        ' Center on screen
        If m_Location.X = -1 AndAlso m_Location.Y = -1 Then
            Dim intX As Int32 = CType(
              (SystemInformation.WorkingArea.Width - Me.Width) / 2,
              Int32
              )

            Dim intY As Int32 = CType(
              (SystemInformation.WorkingArea.Height - Me.Height) / 2,
              Int32
              )

            MyBase.Location = New Point(intX, intY)
        Else
            ' Position at current coordinates
            MyBase.Location = m_Location
        End If
    End Sub

    ''' <summary>
    ''' Sets the form width from the measured text and the minimum button width, and the height from
    ''' the label, padding and button height, clipped to the working area's height.
    ''' </summary>
    Private Sub SetOptimumSize()

        Dim intNeededTotalHeight As Int32
        Dim szMeasuredSize As Size
        Dim intNeededClientHeight As Int32
        Dim intNeededTotalWidth As Int32
        Dim intNeededHeight As Int32

        ' Get the Form to Client height
        intNeededClientHeight = Me.Height - Me.ClientSize.Height

        ' Get optimum size for the Label
        szMeasuredSize = MeasureString(m_strText, m_intMaxWidth, m_fntFont)

        ' Add some space for easier reading
        intNeededTotalWidth = CType(szMeasuredSize.Width * 1.066, Int32)

        ' Set minimum width based on buttons
        Call SetMinWidth()

        ' If less than minimum width then set to minimum width
        If intNeededTotalWidth < m_intMinWidth Then
            intNeededTotalWidth = m_intMinWidth
        End If

        ' Measures again for the label itself and adds scroll bar sizes as spare room so the text
        ' is not cut off at its edges.
        szMeasuredSize = MeasureString(lblText.Text, m_intMaxWidth, m_fntFont)
        szMeasuredSize.Width += SystemInformation.VerticalScrollBarWidth
        szMeasuredSize.Height += SystemInformation.HorizontalScrollBarHeight
        lblText.Size = szMeasuredSize

        ' Needed total height
        intNeededTotalHeight = lblText.Height + m_intITEM_PADDING +
          GetButtonHeight() + m_intBUTTON_PADDING + intNeededClientHeight

        ' With a 900 px maximum, the 976 px example shrinks the label by 76 px to 824 px and the
        ' form becomes 900 px high.
        If intNeededTotalHeight > m_intMaxHeight Then
            ' Shrink the label so the form fits the maximum height
            lblText.Height -= (intNeededTotalHeight - m_intMaxHeight)
        End If

        ' Set height to needed height or to the maximum height, whichever is smaller
        intNeededHeight = System.Math.Min(intNeededTotalHeight, m_intMaxHeight)

        Me.Size = New Size(intNeededTotalWidth, intNeededHeight)

    End Sub


    ''' <summary>
    ''' Needs the final form width, so it runs after SetOptimumSize.
    ''' </summary>
    Private Sub CenterButtons()
        Dim objControl As Control
        Dim objButton As Button

        ' Hide all buttons
        For Each objControl In Me.Controls
            If TypeOf (objControl) Is Button Then
                objButton = CType(objControl, Button)
                objButton.Visible = False
            End If
        Next

        ' Show and align buttons
        Select Case m_Buttons

            Case TimedMsgBoxButtons.OK
                btnOk.Visible = True
                btnOk.Left = CType(
                  (Me.Width - btnOk.Width) / 2,
                  Int32
                  )

            Case TimedMsgBoxButtons.OKCancel
                btnOk.Visible = True
                btnCancel.Visible = True
                ' Two buttons are centred on the quarter and three-quarter points, e.g. width 400
                ' and button 75 gives 62.5, rounded to 62, and 262.5, rounded to 262.
                btnOk.Left = CType(
                  ((Me.Width / 4.0) - (btnOk.Width / 2.0)),
                  Int32
                  )
                btnCancel.Left = CType(
                  ((3.0 * (Me.Width / 4.0)) - (btnCancel.Width / 2.0)),
                  Int32
                  )

            Case TimedMsgBoxButtons.RetryCancel
                btnRetry.Visible = True
                btnCancel.Visible = True
                btnRetry.Left = CType(
                  ((Me.Width / 4.0) - (btnRetry.Width / 2.0)),
                  Int32
                  )

                btnCancel.Left = CType(
                  ((3.0 * (Me.Width / 4.0)) - (btnCancel.Width / 2.0)),
                  Int32
                  )

            Case TimedMsgBoxButtons.YesNo
                btnYes.Visible = True
                btnNo.Visible = True
                btnYes.Left = CType(
                  ((Me.Width / 4.0) - (btnYes.Width / 2.0)),
                  Int32
                  )

                btnNo.Left = CType(
                  ((3.0 * (Me.Width / 4.0)) - (btnNo.Width / 2.0)),
                  Int32
                  )

            Case TimedMsgBoxButtons.AbortRetryIgnore
                btnAbort.Visible = True
                btnRetry.Visible = True
                btnIgnore.Visible = True

                ''take as criteria abort left, retry at the center and ignore at right
                btnAbort.Left = CType(
                  ((Me.Width / 6.0) - (btnAbort.Width / 2.0)),
                  Int32
                  )
                btnRetry.Left = CType(
                  (Me.Width - btnRetry.Width) / 2,
                  Int32
                  )
                btnIgnore.Left = CType(
                  (5.0 * (Me.Width / 6.0) - (btnIgnore.Width / 2.0)),
                  Int32
                  )

            Case TimedMsgBoxButtons.YesNoCancel
                btnYes.Visible = True
                btnNo.Visible = True
                btnCancel.Visible = True
                btnYes.Left = CType(
                  ((Me.Width / 6.0) - (btnYes.Width / 2.0)),
                  Int32
                  )

                btnNo.Left = CType(
                  ((Me.Width - btnNo.Width) / 2.0),
                  Int32
                  )

                btnCancel.Left = CType(
                  ((5.0 * (Me.Width / 6.0)) - (btnCancel.Width / 2.0)),
                  Int32
                  )

        End Select
    End Sub

    ''' <summary>
    ''' Returns the size of the text wrapped at maxWidth, rounded up to whole pixels so the label is
    ''' never a fraction too small.
    ''' </summary>
    Private Function MeasureString(ByVal str As String,
        ByVal maxWidth As Int32,
        ByVal fnt As Font
        ) As Size

        ' Set up a Graphics object to measure the text.
        Dim objGraphics As System.Drawing.Graphics = Me.CreateGraphics()

        ' Measure the text.
        Dim sizeF As System.Drawing.SizeF =
          objGraphics.MeasureString(str, fnt, maxWidth)

        ' Release the Graphics object.
        objGraphics.Dispose()

        Return New Size(
          CType(System.Math.Ceiling(sizeF.Width), Int32),
          CType(System.Math.Ceiling(sizeF.Height), Int32)
          )
    End Function

    ''' <summary>
    ''' Reads the height from one button of the layout, so the height sum treats every button in the
    ''' row as equally tall.
    ''' </summary>
    Private Function GetButtonHeight() As Int32

        Select Case m_Buttons

            Case TimedMsgBoxButtons.OK, TimedMsgBoxButtons.OKCancel
                Return btnOk.Height

            Case TimedMsgBoxButtons.AbortRetryIgnore, TimedMsgBoxButtons.RetryCancel
                Return btnRetry.Height

            Case TimedMsgBoxButtons.YesNo,
              TimedMsgBoxButtons.YesNoCancel

                Return btnYes.Height

        End Select

    End Function

    ' Calculated minimum width of the messagebox based on the specified buttons
    Private Sub SetMinWidth()

        Select Case m_Buttons
            Case TimedMsgBoxButtons.OK
                m_intMinWidth =
                    m_intBUTTON_PADDING + btnOk.Width + m_intBUTTON_PADDING

            Case TimedMsgBoxButtons.OKCancel
                m_intMinWidth =
                    m_intBUTTON_PADDING + btnOk.Width + m_intBUTTON_PADDING +
                    btnCancel.Width + m_intBUTTON_PADDING +
                    20 +
                    5

            Case TimedMsgBoxButtons.AbortRetryIgnore
                m_intMinWidth =
                    m_intBUTTON_PADDING + btnAbort.Width + m_intBUTTON_PADDING +
                    btnRetry.Width + m_intBUTTON_PADDING +
                    btnIgnore.Width + m_intBUTTON_PADDING +
                    20 +
                    5

            Case TimedMsgBoxButtons.RetryCancel
                m_intMinWidth =
                    m_intBUTTON_PADDING + btnRetry.Width + m_intBUTTON_PADDING +
                    btnCancel.Width + m_intBUTTON_PADDING +
                    20 +
                    5

            Case TimedMsgBoxButtons.YesNo
                m_intMinWidth =
                    m_intBUTTON_PADDING + btnYes.Width + m_intBUTTON_PADDING +
                    btnNo.Width + m_intBUTTON_PADDING +
                    20 +
                    5

            Case TimedMsgBoxButtons.YesNoCancel
                m_intMinWidth =
                    m_intBUTTON_PADDING + btnYes.Width + m_intBUTTON_PADDING +
                    btnNo.Width + m_intBUTTON_PADDING +
                    btnCancel.Width + m_intBUTTON_PADDING +
                    20 +
                    5
        End Select
    End Sub

    ''' <summary>
    ''' Picks both the button that gets focus and the countdown text and the result returned if the
    ''' count runs out or the form is closed another way.
    ''' </summary>
    Private Sub SetDefaultButton(Optional ByVal WhichButton As TimedMsgBoxDefaultButtons = TimedMsgBoxDefaultButtons.None)

        ' A named default is taken as given, whether or not that button is visible in the current
        ' layout.
        If Not WhichButton = TimedMsgBoxDefaultButtons.None Then

            Select Case WhichButton
                Case TimedMsgBoxDefaultButtons.Abort
                    m_DialogResult = DialogResult.Abort
                    m_DefaultButton = btnAbort

                Case TimedMsgBoxDefaultButtons.Cancel
                    m_DialogResult = DialogResult.Cancel
                    m_DefaultButton = btnCancel

                Case TimedMsgBoxDefaultButtons.Ignore
                    m_DialogResult = DialogResult.Ignore
                    m_DefaultButton = btnIgnore

                Case TimedMsgBoxDefaultButtons.No
                    m_DialogResult = DialogResult.No
                    m_DefaultButton = btnNo

                Case TimedMsgBoxDefaultButtons.Ok
                    m_DialogResult = DialogResult.OK
                    m_DefaultButton = btnOk

                Case TimedMsgBoxDefaultButtons.Retry
                    m_DialogResult = DialogResult.Retry
                    m_DefaultButton = btnRetry

                Case TimedMsgBoxDefaultButtons.Yes
                    m_DialogResult = DialogResult.Yes
                    m_DefaultButton = btnYes
            End Select

        Else

            ' Without a named default: OK for the OK layouts, Abort, Yes for the Yes layouts, and
            ' Cancel for Retry/Cancel.
            Select Case m_Buttons

                Case TimedMsgBoxButtons.OK, TimedMsgBoxButtons.OKCancel
                    m_DialogResult = DialogResult.OK
                    m_DefaultButton = btnOk

                Case TimedMsgBoxButtons.AbortRetryIgnore
                    m_DialogResult = DialogResult.Abort
                    m_DefaultButton = btnAbort

                Case TimedMsgBoxButtons.YesNo,
                  TimedMsgBoxButtons.YesNoCancel

                    m_DialogResult = DialogResult.Yes
                    m_DefaultButton = btnYes

                Case TimedMsgBoxButtons.RetryCancel
                    m_DialogResult = DialogResult.Cancel
                    m_DefaultButton = btnCancel
            End Select
        End If


        ' Both fields start from the same text: one is restored after the dialog closes and the
        ' other is the base for the countdown suffix.
        m_strDefaultButtonTextBeforeShowing =
          m_DefaultButton.Text

        m_strDefaultButtonText = m_DefaultButton.Text

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnOk.Click

        ' Setting the flag before Close keeps the Closing handler from clicking the default button
        ' as well.
        m_DialogResult = DialogResult.OK

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnCancel.Click

        m_DialogResult = DialogResult.Cancel

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnAbort.Click

        m_DialogResult = DialogResult.Abort

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    Private Sub btnRetry_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnRetry.Click

        m_DialogResult = DialogResult.Retry

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    Private Sub btnIgnore_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnIgnore.Click

        m_DialogResult = DialogResult.Ignore

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnYes.Click

        m_DialogResult = DialogResult.Yes

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles btnNo.Click

        m_DialogResult = DialogResult.No

        m_blnFormClosedByButton = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' When True, the default button's label also shows the seconds left.
    ''' </summary>
    Friend Property ShowCountDownOnButton As Boolean
        Get
            Return m_blnShowCountDownOnButton
        End Get
        Set
            m_blnShowCountDownOnButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing means the label's design-time font is used when the form is shown.
    ''' </summary>
    Friend Property Font As Font
        Get
            Return m_fntFont
        End Get
        Set
            m_fntFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Set before showing to place the form at a fixed point instead of centring it.
    ''' </summary>
    Friend Property Location As Point
        Get
            Return m_Location
        End Get
        Set
            m_Location = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the message body shown in the label, not the window title, which ShowTheForm builds
    ''' from Caption plus the seconds.
    ''' </summary>
    Friend Property Text As String
        Get
            Return m_strText
        End Get
        Set
            m_strText = Value
        End Set
    End Property

    ''' <summary>
    ''' Shown in the title bar followed by the remaining seconds in brackets.
    ''' </summary>
    Friend Property Caption As String
        Get
            Return m_strCaption
        End Get
        Set
            m_strCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Layout used by the overloads that take no layout argument.
    ''' </summary>
    Friend Property Buttons As TimedMsgBoxButtons
        Get
            Return m_Buttons
        End Get
        Set
            m_Buttons = Value
        End Set
    End Property
End Class
End Namespace
