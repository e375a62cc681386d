''' <summary>
''' Draws a button face as a bitmap: a vertical gradient fill, a rounded border, an optional LED
''' strip along one edge, and a label on top that carries the text and receives the mouse input.
''' Every public property setter stores its value and calls DrawGraphics, which builds the bitmap,
''' calls DrawLed to paint the LED onto it, and sizes the label around the LED's space. InitDrawing
''' suppresses those redraws while the constructor applies its defaults. Drawing guards against a
''' redraw starting while another runs. FlashTimer repaints only the LED every 500 ms, alternating
''' its colours through LedOn.
''' </summary>
Public Class Control_Button
    ''' <summary>
    ''' While True, every property setter stores its value without redrawing.
    ''' </summary>
    Public InitDrawing As Boolean = False
    ''' <summary>
    ''' Ticks every 500 ms and repaints only the LED. It is started and stopped only by
    ''' DrawGraphics, and only while the LED is visible.
    ''' </summary>
    Public FlashTimer As Timer
    ''' <summary>
    ''' Guard against nested redraws: a DrawGraphics call made while one is running is dropped, not
    ''' queued.
    ''' </summary>
    Public Drawing As Boolean = False
    ''' <summary>
    ''' Current blink phase. Each DrawLed call flips it while flashing, and that includes the call
    ''' made inside every DrawGraphics.
    ''' </summary>
    Public LedOn As Boolean = False
    Dim Prop_BorderColor As Color
    Dim Prop_BorderWidth As Integer = 2
    Dim Prop_BorderRadius As Integer = 10
    Dim Prop_BackgroundColorFillTop As Color
    Dim Prop_BackgroundColorFillBottom As Color
    Dim Prop_Text As String = ""
    Dim Prop_ButtonEnabledTextColor As Color
    Dim Prop_ButtonDisabledTextColor As Color
    Dim Prop_TextFont As Font
    Dim Prop_SwitchMode As SwitchMode
    Dim Prop_SwitchStatus As Boolean
    Dim Prop_SwitchOnColor As Color
    Dim Prop_SwitchOffColor As Color
    Dim Prop_SwitchOnLabel As String
    Dim Prop_SwitchOffLabel As String
    Dim Prop_LedVisible As Boolean
    Dim Prop_LedOnTopColor As Color
    Dim Prop_LedOnBottomColor As Color
    Dim Prop_LedOffTopColor As Color
    Dim Prop_LedOffBottomColor As Color
    Dim Prop_LedPosition As LedPosition
    Dim Prop_LedStatus As LedStatus
    Dim Prop_LedFlashing As Boolean
    Dim Prop_Enabled As Boolean
    ''' <summary>
    ''' With Yes, the border colour and the label text follow _SwitchStatus instead of _BorderColor
    ''' and _Text.
    ''' </summary>
    Enum SwitchMode As Integer
        Yes = 1
        No = 0
    End Enum
    Enum LedStatus As Integer
        ''' <summary>
        ''' -1 is the value VB gives True when converted to Integer.
        ''' </summary>
        LedOn = -1
        LedOff = 0
    End Enum
    Enum LedPosition As Integer
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SuspendLayout()
        ' Keeps the defaults below from each triggering a full redraw.
        InitDrawing = True
        ' Created disabled. DrawGraphics starts it once _LedFlashing and _LedVisible are both set.
        FlashTimer = New Timer With {.Enabled = False, .Interval = 500}
        ' VB's relaxed delegate conversion lets the parameterless FlashLed handle Tick.
        AddHandler FlashTimer.Tick, AddressOf FlashLed
        _TextFont = New Font("Tahoma", 7)
        _Text = "New Button"
        _ButtonEnabledTextColor = Color.FromArgb(0, 0, 0)
        _ButtonDisabledTextColor = Color.Gray
        _BorderColor = Color.Red
        _BorderWidth = 2
        _BorderRadius = 5
        _BackgroundColorFillTop = Color.FromArgb(255, 255, 255)
        _BackgroundColorFillBottom = Color.FromArgb(188, 188, 188)
        _SwitchMode = SwitchMode.No
        _SwitchStatus = False
        _SwitchOnColor = Color.FromArgb(255, 0, 0)
        _SwitchOffColor = Color.FromArgb(188, 188, 188)
        _SwitchOnLabel = "ON"
        _SwitchOffLabel = "OFF"
        _LedVisible = False
        _LedOnTopColor = Color.FromArgb(255, 128, 128)
        _LedOnBottomColor = Color.Red
        _LedOffTopColor = Color.Silver
        _LedOffBottomColor = Color.Gray
        _LedPosition = LedPosition.Bottom
        _LedStatus = LedStatus.LedOn
        _LedFlashing = False
        Margin = New Padding(0, 0, 0, 0)
        Padding = New Padding(0, 0, 0, 0)
        ' This is the class's own Enabled property, so it stores the flag without drawing while
        ' InitDrawing is still True. The first picture comes from SizeChanged or a later property
        ' set.
        Enabled = True
        Me.ResumeLayout(False)
        InitDrawing = False
    End Sub
    ''' <summary>
    ''' Paints over the LED area of the bitmap already on screen instead of rebuilding the face, so
    ''' each tick costs one small fill.
    ''' </summary>
    Private Sub FlashLed()
        DrawLed(Image)
    End Sub
    ''' <summary>
    ''' Rebuilds the bitmap at the new size in the unpressed look. The old bitmap's size no longer
    ''' matches the control.
    ''' </summary>
    Private Sub Control_Button_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        DrawGraphics(False)
    End Sub

    ''' <summary>
    ''' Builds a fresh bitmap the size of the control and paints the face onto it, then updates the
    ''' text label. With down = True the gradient is reversed to give the pressed look.
    ''' </summary>
    Sub DrawGraphics(down As Boolean)
        If Not Drawing Then
            Drawing = True
            ''main drawing
            Dim drawingArea As New Bitmap(Width, Height)
            Dim g As Graphics = Graphics.FromImage(drawingArea)
            Dim borderColor As Pen
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' In switch mode the border shows the on or off colour; otherwise it uses
            ' _BorderColor.
            If _SwitchMode = SwitchMode.Yes Then
                If _SwitchStatus Then
                    borderColor = New Pen(_SwitchOnColor, _BorderWidth)
                Else
                    borderColor = New Pen(_SwitchOffColor, _BorderWidth)
                End If
            Else
                borderColor = New Pen(_BorderColor, _BorderWidth)
            End If
            ' Used in place of the border colour when the button is disabled.
            Dim borderShadowColor As Pen = New Pen(Color.Silver, _BorderWidth)
            ' Inset by the border on each side. Example: 100x30 with border 2 gives x=2, y=2, 95
            ' wide and 25 high.
            Dim gradientRectangle As Rectangle = New Rectangle(_BorderWidth, _BorderWidth, Width - (_BorderWidth * 2) - 1, Height - (_BorderWidth * 2) - 1)
            Dim topTolower As Drawing2D.LinearGradientBrush
            ' At 90 degrees the first colour is at the top. Swapping the colours when pressed puts
            ' the bottom fill colour at the top.
            If down Then
                topTolower = New Drawing2D.LinearGradientBrush(gradientRectangle, _BackgroundColorFillBottom, _BackgroundColorFillTop, 90.0F, True)
            Else
                topTolower = New Drawing2D.LinearGradientBrush(gradientRectangle, _BackgroundColorFillTop, _BackgroundColorFillBottom, 90.0F, True)
            End If
            g.FillRectangle(topTolower, gradientRectangle)
            ' A zero border width skips the outline, leaving only the inset gradient.
            If _BorderWidth > 0 Then
                If Enabled Then
                    DrawRoundedRectangle(g, borderColor, 0, 0, Width, Height, _BorderRadius, _BorderWidth)
                Else
                    DrawRoundedRectangle(g, borderShadowColor, 0, 0, Width, Height, _BorderRadius, _BorderWidth)
                End If
            End If
            If _SwitchMode = SwitchMode.Yes Then
                If _SwitchStatus Then
                End If
            End If
            ' DrawLed also assigns the bitmap to Image and refreshes, so the face appears before
            ' the label is updated.
            DrawLed(drawingArea)
            g.Dispose()
            borderColor.Dispose()
            borderShadowColor.Dispose()
            topTolower.Dispose()


            Dim labelText As String = ""
            ' Each redraw reuses the text label, so the label that took a press is still there to
            ' take its release.
            Dim textLabel As Label = Controls.OfType(Of Label)().FirstOrDefault()
            ' Handlers are attached only when the label is created, so a reused label raises each
            ' mouse event once per press.
            If textLabel Is Nothing Then
                textLabel = New Label
                AddHandler textLabel.MouseDown, AddressOf Control_Button_MouseDown
                AddHandler textLabel.MouseUp, AddressOf Control_Button_MouseUp
                AddHandler textLabel.MouseLeave, AddressOf Control_Button_MouseLeave
            End If
            ' The enabled state changes only the text colour. The text comes from the switch
            ' labels in switch mode, otherwise from _Text.
            If Enabled Then
                textLabel.ForeColor = _ButtonEnabledTextColor
                If _SwitchMode = SwitchMode.Yes Then
                    If _SwitchStatus Then
                        labelText = _SwitchOnLabel
                    Else
                        labelText = _SwitchOffLabel
                    End If
                Else
                    labelText = _Text
                End If
            Else
                textLabel.ForeColor = _ButtonDisabledTextColor
                If _SwitchMode = SwitchMode.Yes Then
                    If _SwitchStatus Then
                        labelText = _SwitchOnLabel
                    Else
                        labelText = _SwitchOffLabel
                    End If
                Else
                    labelText = _Text
                End If
            End If
            ' Always enabled so it keeps receiving mouse events. The handlers check this class's
            ' Enabled themselves.
            textLabel.Enabled = True
            textLabel.Name = "lbl1"
            ' Lets the drawn face show around the text.
            textLabel.BackColor = Color.Transparent
            textLabel.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            textLabel.AutoSize = False
            textLabel.TextAlign = ContentAlignment.MiddleCenter
            textLabel.Font = _TextFont
            textLabel.Text = labelText
            ' Shrinks the label by 14 px on the LED's side. Example with LED at the bottom,
            ' 100x40, border 2: location (3,3), size 94x20, ending at y=23 above the LED strip at
            ' y=25.
            If _LedVisible Then
                Select Case _LedPosition
                    Case LedPosition.Bottom
                        textLabel.Location = New Point(_BorderWidth + 1, _BorderWidth + 1)
                        textLabel.Size = New Size(Width - (_BorderWidth * 2) - 2, Height - 14 - (_BorderWidth * 2) - 2)
                    Case LedPosition.Top
                        textLabel.Location = New Point(_BorderWidth + 1, _BorderWidth + 1 + 14)
                        textLabel.Size = New Size(Width - (_BorderWidth * 2) - 2, Height - 14 - (_BorderWidth * 2) - 2)
                    Case LedPosition.Left
                        textLabel.Location = New Point(_BorderWidth + 1 + 14, _BorderWidth + 1)
                        textLabel.Size = New Size(Width - 14 - (_BorderWidth * 2) - 2, Height - (_BorderWidth * 2) - 2)
                    Case LedPosition.Right
                        textLabel.Location = New Point(_BorderWidth + 1, _BorderWidth + 1)
                        textLabel.Size = New Size(Width - 14 - (_BorderWidth * 2) - 2, Height - (_BorderWidth * 2) - 2)
                End Select

                ' Starts the timer on the first redraw with flashing on. Later redraws leave a
                ' running timer alone.
                If _LedFlashing And FlashTimer.Enabled = False Then
                    FlashTimer.Start()
                ElseIf _LedFlashing = False And FlashTimer.Enabled = True Then
                    ' The LED was already painted by DrawLed, so returning here skips only the
                    ' final image assignment, label add and refresh.
                    FlashTimer.Stop()
                    Drawing = False
                    Exit Sub
                End If
            Else
                textLabel.Location = New Point(_BorderWidth + 1, _BorderWidth + 1)
                textLabel.Size = New Size(Width - (_BorderWidth * 2) - 2, Height - (_BorderWidth * 2) - 2)
            End If

            Image = drawingArea

            ' Adds the label on the first redraw. On later redraws it is already a child.
            Controls.Add(textLabel)
            Refresh()
            Drawing = False
        End If
    End Sub
    ''' <summary>
    ''' Strokes a closed rounded outline. m_diameter is the size of each corner arc's bounding
    ''' square; callers pass _BorderRadius here.
    ''' </summary>
    Sub DrawRoundedRectangle(objGraphics As Graphics, objPen As Pen, m_intxAxis As Integer, m_intyAxis As Integer, m_intWidth As Integer, m_intHeight As Integer, m_diameter As Integer, m_borderWidth As Integer)


        'Reserve the larger rectangle area for the Boarder
        Dim objRectangle As Rectangle = New Rectangle(m_intxAxis + m_borderWidth - 1, m_intyAxis + m_borderWidth - 1, m_intWidth - (m_borderWidth * 2) + 1, m_intHeight - (m_borderWidth * 2) + 1)
        Dim objPath As New Drawing2D.GraphicsPath

        ' The rectangle is inset by (border - 1). Example: 0,0,100,30 with border 2 gives (1,1) to
        ' (98,28). Arcs at 180, 270, 0 and 90 degrees trace the top-left, top-right, bottom-right
        ' and bottom-left corners in turn.
        objPath.AddArc(objRectangle.Left, objRectangle.Top, m_diameter, m_diameter, 180, 90)
        objPath.AddArc(objRectangle.Right - m_diameter, objRectangle.Top, m_diameter, m_diameter, 270, 90)
        ' Bottom Right
        objPath.AddArc(objRectangle.Right - m_diameter, objRectangle.Bottom - m_diameter, m_diameter, m_diameter, 0, 90)
        ' Bottom Left
        objPath.AddArc(objRectangle.Left, objRectangle.Bottom - m_diameter, m_diameter, m_diameter, 90, 90)

        ' Joins the four arcs with straight edges.
        objPath.CloseAllFigures()
        objGraphics.DrawPath(objPen, objPath)
        objPath.Dispose()
    End Sub
    ''' <summary>
    ''' Paints the LED strip onto img and then shows img as the control's image. When the LED is
    ''' hidden it still assigns the image and refreshes.
    ''' </summary>
    Private Sub DrawLed(img As Image)
        Dim objgraph As Graphics = Graphics.FromImage(img)
        objgraph.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        If _LedVisible Then
            ' 90 gives a vertical gradient for the horizontal top and bottom strips; 180 gives a
            ' horizontal gradient for the vertical side strips.
            Dim ledOnMode As Integer = 90
            ' Fallback used only if _LedPosition holds a value outside the four cases below, each
            ' of which replaces it.
            Dim ledArea As Rectangle = New Rectangle(_BorderWidth + 5, Height - _BorderWidth - 2 - 11, Width - (_BorderWidth * 2) - 14, 8)
            ''ledOnMode = Led left/right 180 | top/bottom 90
            Select Case _LedPosition
                Case LedPosition.Bottom
                    ledOnMode = 90
                    ' Example with 100x40 and border 2: (7,25) sized 85x8, inside the 14 px the
                    ' label leaves free at the bottom.
                    ledArea = New Rectangle(_BorderWidth + 5, Height - _BorderWidth - 2 - 11, Width - (_BorderWidth * 2) - 11, 8)
                Case LedPosition.Top
                    ledOnMode = 90
                    ledArea = New Rectangle(_BorderWidth + 5, _BorderWidth + 3, Width - (_BorderWidth * 2) - 11, 8)
                Case LedPosition.Left
                    ledOnMode = 180
                    ' Example with 100x40 and border 2: (7,5) sized 8x29, along the left edge.
                    ledArea = New Rectangle(_BorderWidth + 5, _BorderWidth + 3, 8, Height - _BorderWidth - 9)
                Case LedPosition.Right
                    ledOnMode = 180
                    ' Placed 13 px in from the right border. Example with 100x40 and border 2:
                    ' (85,5) sized 8x29.
                    ledArea = New Rectangle(Width - _BorderWidth - 5 - 8, _BorderWidth + 3, 8, Height - _BorderWidth - 9)
            End Select

            Dim ledOnColorTop As Color
            Dim ledOnColorBottom As Color
            ' A disabled button shows the off top colour over silver, whatever its status or
            ' flashing. LedOn is not flipped then.
            If Not Enabled Then
                ledOnColorTop = _LedOffTopColor
                ledOnColorBottom = Color.Silver
            Else
                If _LedFlashing Then
                    'on Off blink
                    If LedOn Then
                        ledOnColorTop = _LedOffTopColor
                        ledOnColorBottom = _LedOffBottomColor
                        LedOn = False
                    Else
                        ledOnColorTop = _LedOnTopColor
                        ledOnColorBottom = _LedOnBottomColor
                        LedOn = True
                    End If
                Else
                    If _LedStatus = LedStatus.LedOn Then
                        ledOnColorTop = _LedOnTopColor
                        ledOnColorBottom = _LedOnBottomColor
                    Else
                        ledOnColorTop = _LedOffTopColor
                        ledOnColorBottom = _LedOffBottomColor
                    End If
                End If
            End If
            Dim ledColor As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(ledArea, ledOnColorTop, ledOnColorBottom, ledOnMode, True)

            Dim objPath As New Drawing2D.GraphicsPath
            ' Corner arcs with a 5 px diameter round off the 8 px strip.
            objPath.AddArc(ledArea.Left, ledArea.Top, 5, 5, 180, 90)
            objPath.AddArc(ledArea.Right - 5, ledArea.Top, 5, 5, 270, 90)
            objPath.AddArc(ledArea.Right - 5, ledArea.Bottom - 5, 5, 5, 0, 90)
            objPath.AddArc(ledArea.Left, ledArea.Bottom - 5, 5, 5, 90, 90)
            objPath.CloseAllFigures()
            objgraph.FillPath(ledColor, objPath)
            ledColor.Dispose()
            objPath.Dispose()
        End If
        ' Disposes only the Graphics object; the image remains in use as the control's Image.
        objgraph.Dispose()
        Image = img
        Refresh()
    End Sub
    ''' <summary>
    ''' This and every property below store the value, then redraw in the unpressed look unless
    ''' InitDrawing is set. Setting several properties in a row redraws once per setter.
    ''' </summary>
    Public Property _BorderColor As Color
        Get
            Return Prop_BorderColor
        End Get
        Set(value As Color)
            Prop_BorderColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _BorderWidth As Integer
        Get
            Return Prop_BorderWidth
        End Get
        Set(value As Integer)
            Prop_BorderWidth = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _BorderRadius As Integer
        Get
            Return Prop_BorderRadius
        End Get
        Set(value As Integer)
            Prop_BorderRadius = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _BackgroundColorFillTop As Color
        Get
            Return Prop_BackgroundColorFillTop
        End Get
        Set(value As Color)
            Prop_BackgroundColorFillTop = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _BackgroundColorFillBottom As Color
        Get
            Return Prop_BackgroundColorFillBottom
        End Get
        Set(value As Color)
            Prop_BackgroundColorFillBottom = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _Text As String
        Get
            Return Prop_Text
        End Get
        Set(value As String)
            Prop_Text = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _ButtonEnabledTextColor As Color
        Get
            Return Prop_ButtonEnabledTextColor
        End Get
        Set(value As Color)
            Prop_ButtonEnabledTextColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _ButtonDisabledTextColor As Color
        Get
            Return Prop_ButtonDisabledTextColor
        End Get
        Set(value As Color)
            Prop_ButtonDisabledTextColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _TextFont As Font
        Get
            Return Prop_TextFont
        End Get
        Set(value As Font)
            Prop_TextFont = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _SwitchMode As SwitchMode
        Get
            Return Prop_SwitchMode
        End Get
        Set(value As SwitchMode)
            Prop_SwitchMode = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _SwitchStatus As Boolean
        Get
            Return Prop_SwitchStatus
        End Get
        Set(value As Boolean)
            Prop_SwitchStatus = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _SwitchOnColor As Color
        Get
            Return Prop_SwitchOnColor
        End Get
        Set(value As Color)
            Prop_SwitchOnColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _SwitchOffColor As Color
        Get
            Return Prop_SwitchOffColor
        End Get
        Set(value As Color)
            Prop_SwitchOffColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _SwitchOnLabel As String
        Get
            Return Prop_SwitchOnLabel
        End Get
        Set(value As String)
            Prop_SwitchOnLabel = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _SwitchOffLabel As String
        Get
            Return Prop_SwitchOffLabel
        End Get
        Set(value As String)
            Prop_SwitchOffLabel = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedVisible As Boolean
        Get
            Return Prop_LedVisible
        End Get
        Set(value As Boolean)
            Prop_LedVisible = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedOnTopColor As Color
        Get
            Return Prop_LedOnTopColor
        End Get
        Set(value As Color)
            Prop_LedOnTopColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedOnBottomColor As Color
        Get
            Return Prop_LedOnBottomColor
        End Get
        Set(value As Color)
            Prop_LedOnBottomColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedOffTopColor As Color
        Get
            Return Prop_LedOffTopColor
        End Get
        Set(value As Color)
            Prop_LedOffTopColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedOffBottomColor As Color
        Get
            Return Prop_LedOffBottomColor
        End Get
        Set(value As Color)
            Prop_LedOffBottomColor = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedPosition As LedPosition
        Get
            Return Prop_LedPosition
        End Get
        Set(value As LedPosition)
            Prop_LedPosition = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedStatus As LedStatus
        Get
            Return Prop_LedStatus
        End Get
        Set(value As LedStatus)
            Prop_LedStatus = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    Public Property _LedFlashing As Boolean
        Get
            Return Prop_LedFlashing
        End Get
        Set(value As Boolean)
            Prop_LedFlashing = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    ''' <summary>
    ''' Holds its own flag in Prop_Enabled. The disabled look and the suppressed clicks come from
    ''' the checks of this property in the drawing and mouse code.
    ''' </summary>
    Public Property Enabled As Boolean
        Get
            Return Prop_Enabled
        End Get
        Set(value As Boolean)
            Prop_Enabled = value
            If InitDrawing = False Then DrawGraphics(False)
        End Set
    End Property
    ''mousedown
    ''mouse up
    ''onclick
    Private Sub Control_Button_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Shows the pressed face and raises MouseDown with no event arguments, so listeners get
        ' Nothing for e.
        If Enabled Then
            DrawGraphics(True)
            Me.OnMouseDown(Nothing)
        End If
    End Sub

    Private Sub Control_Button_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Restores the unpressed face even when disabled.
        DrawGraphics(False)

        If Enabled Then
            Me.OnMouseUp(Nothing)
            ' The handlers are attached only to the label, so a release over it raises Click.
            ' Releasing after leaving the label still fires MouseUp on the label, so it clicks as
            ' well.
            If TypeOf sender Is Label Then OnClick(e)
        End If

    End Sub
    Protected Overrides Sub OnClick(e As System.EventArgs)
        ' Drops clicks while this class's Enabled is False.
        If Enabled Then MyBase.OnClick(e)
    End Sub
    Private Sub Control_Button_MouseLeave(sender As Object, e As System.EventArgs)
        ' Drops the pressed look when the pointer leaves the label before the button is released.
        DrawGraphics(False)
    End Sub
End Class
