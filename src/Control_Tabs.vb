' Draws a tab strip in custom colors by painting every tab and the selected page's border into an
' offscreen bitmap, then copying it to the screen in one step. The color and alignment properties
' each repaint when set, so OnPaint always reads current values. The font is pushed to the native
' tab window when the control is created and whenever it changes, but only for top-aligned tabs in
' normal size mode. Only left- and top-aligned layouts paint tabs; other alignments leave the
' bitmap empty.
Public Partial Class Control_Tabs
    Inherits TabControl

    Enum _TextAlign
        Left
        Center
        Right
    End Enum

    ''' <summary>
    ''' Used only by OnFontChanged to send the font messages straight to the native tab window
    ''' through its Handle.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef s As String) As Integer

    End Function


    Dim WM_SETFONT As Integer = &H30 'Windows WM_SETFONT message
    Dim WM_FONTCHANGE As Integer = 29 'Windows WM_FONTCHANGE message

    Dim Prop_BorderColor As Color
    Dim Prop_ActiveBackgroundColor As Color
    Dim Prop_ActiveForeColor As Color
    Dim Prop_InactiveBackgroundColor As Color
    Dim Prop_InactiveForeColor As Color
    Dim Prop_TextAlignment As _TextAlign

    Public Sub New()

        InitializeComponent()

        ' UserPaint makes OnPaint responsible for all drawing, ResizeRedraw repaints after every
        ' resize, and the buffering styles reduce flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or _
             ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)

        ' Defaults are assigned through the properties, so each assignment also calls Refresh: the
        ' selected tab is steel blue with white text, the others use the system control color with
        ' black text.
        _ActiveBackgroundColor = Color.SteelBlue
        _ActiveForeColor = Color.White

        _InactiveBackgroundColor = SystemColors.Control
        _InactiveForeColor = Color.Black

        _BorderColor = Color.Silver
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Runs the font logic once the control is created, since the messages in OnFontChanged are
        ' sent to Handle.
        OnFontChanged(EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        ' For any other alignment or size mode this override does nothing, not even the base
        ' handler.
        If Alignment = TabAlignment.Top AndAlso SizeMode = TabSizeMode.Normal Then
            MyBase.OnFontChanged(e)
            ' Sends WM_SETFONT with a GDI font handle built from the current Font, then
            ' WM_FONTCHANGE, and finally reapplies the window styles.
            SendMessage(Handle, WM_SETFONT, Font.ToHfont, IntPtr.Size - 1)
            SendMessage(Handle, WM_FONTCHANGE, IntPtr.Zero, IntPtr.Zero)
            UpdateStyles()
        End If
    End Sub

    Protected Overrides Sub CreateHandle()
        MyBase.CreateHandle()

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' All drawing goes into a bitmap the size of the control and reaches the screen in one
        ' DrawImage call at the end.
        Dim objBitmap As New System.Drawing.Bitmap(Width, Height)
        Dim objGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objBitmap)
        Dim MyRect As New Rectangle(New Point(0, 0), New Size(Width - 1, Height - 1))

        Select Case Alignment
            Case TabAlignment.Left
                'code for the Alignment
                For i As Integer = 0 To TabCount - 1
                    ' Only the selected tab gets the active colors and the page border; every
                    ' other tab gets the inactive colors and a separator line.
                    If i = SelectedIndex Then
                        Dim rTabRectangle As New Rectangle(New Point(GetTabRect(i).Location.X, GetTabRect(i).Location.Y), New Size(GetTabRect(i).Width, GetTabRect(i).Height))

                        objGraphics.FillRectangle(New SolidBrush(_ActiveBackgroundColor), rTabRectangle)
                        ' _TextAlignment converts to StringAlignment by its value, so Left, Center
                        ' and Right become Near, Center and Far; LineAlignment centers the text
                        ' vertically in the tab.
                        objGraphics.DrawString(TabPages(i).Text, Font, New SolidBrush(_ActiveForeColor), rTabRectangle, New StringFormat With {.LineAlignment = StringAlignment.Center, .Alignment = _TextAlignment})

                        ' The border starts ItemSize.Height plus one pixel right of the tab's X
                        ' and 3 pixels from the top; for a 300 by 200 control with ItemSize.Height
                        ' 25 it measures 300 - 25 - 6 = 269 by 194.
                        Dim rBody As New Rectangle(New Point(GetTabRect(i).Location.X + ItemSize.Height + 1, 3), New Size(Width - ItemSize.Height - 6, Height - 6))

                        objGraphics.DrawRectangle(New Pen(_ActiveBackgroundColor, 2), rBody)


                    Else
                        Dim rTabRectangle As New Rectangle(New Point(GetTabRect(i).Location.X, GetTabRect(i).Location.Y), New Size(GetTabRect(i).Width, GetTabRect(i).Height))

                        objGraphics.FillRectangle(New SolidBrush(_InactiveBackgroundColor), rTabRectangle)
                        ' A horizontal line along the bottom edge of each inactive tab separates
                        ' the stacked tabs.
                        objGraphics.DrawLine(New Pen(_BorderColor), New Point(GetTabRect(i).Location.X - 1, GetTabRect(i).Location.Y + GetTabRect(i).Height - 1), New Point(GetTabRect(i).Location.X + GetTabRect(i).Width - 1, GetTabRect(i).Location.Y + GetTabRect(i).Height - 1))
                        objGraphics.DrawString(TabPages(i).Text, Font, New SolidBrush(_InactiveForeColor), rTabRectangle, New StringFormat With {.LineAlignment = StringAlignment.Center, .Alignment = _TextAlignment})
                    End If
                    Try
                        ' Every paint resets each page's background to the system control color;
                        ' any exception from the setter is swallowed so the loop continues.
                        TabPages(i).BackColor = SystemColors.Control
                    Catch ex As Exception

                    End Try
                Next
            Case TabAlignment.Top
                For i As Integer = 0 To TabCount - 1
                    ' With Width 200, Height 150 and ItemSize.Height 20, the border below starts
                    ' at (3, 23) and measures 194 by 124, a 3-pixel margin around the page under
                    ' the tab row.
                    If i = SelectedIndex Then
                        Dim rTabRectangle As New Rectangle(New Point(GetTabRect(i).Location.X, GetTabRect(i).Location.Y), New Size(GetTabRect(i).Width, GetTabRect(i).Height))

                        objGraphics.FillRectangle(New SolidBrush(_ActiveBackgroundColor), rTabRectangle)
                        objGraphics.DrawString(TabPages(i).Text, Font, New SolidBrush(_ActiveForeColor), rTabRectangle, New StringFormat With {.LineAlignment = StringAlignment.Center, .Alignment = _TextAlignment})

                        ' the bigger body highlight
                        Dim rBody As New Rectangle(New Point(3, ItemSize.Height + 3), New Size(Width - 6, Height - ItemSize.Height - 6))
                        ' the body border
                        objGraphics.DrawRectangle(New Pen(_ActiveBackgroundColor, 2), rBody)


                    Else
                        Dim rTabRectangle As New Rectangle(New Point(GetTabRect(i).Location.X, GetTabRect(i).Location.Y), New Size(GetTabRect(i).Width, GetTabRect(i).Height))

                        objGraphics.FillRectangle(New SolidBrush(_InactiveBackgroundColor), rTabRectangle)
                        ' A vertical line runs down the right edge of each inactive tab, from one
                        ' pixel above its top to its bottom, separating neighbouring tabs.
                        objGraphics.DrawLine(New Pen(_BorderColor), New Point(GetTabRect(i).Location.X + GetTabRect(i).Width - 1, GetTabRect(i).Location.Y - 1), New Point(GetTabRect(i).Location.X + GetTabRect(i).Width - 1, GetTabRect(i).Location.Y + GetTabRect(i).Height - 1))
                        objGraphics.DrawString(TabPages(i).Text, Font, New SolidBrush(_InactiveForeColor), rTabRectangle, New StringFormat With {.LineAlignment = StringAlignment.Center, .Alignment = _TextAlignment})
                    End If
                    Try
                        TabPages(i).BackColor = SystemColors.Control
                    Catch ex As Exception

                    End Try
                Next
        End Select

        ' Copying first and disposing after is required; disposing the bitmap before DrawImage
        ' would leave nothing to draw.
        e.Graphics.DrawImage(objBitmap, 0, 0)
        objGraphics.Dispose()
        objBitmap.Dispose()

    End Sub

    ''' <summary>
    ''' Each property below keeps its value in the matching Prop_ field and calls Refresh in its
    ''' setter, so a change repaints the control at once.
    ''' </summary>
    Property _BorderColor() As Color
        Get
            Return Prop_BorderColor
        End Get
        Set(ByVal value As Color)
            Prop_BorderColor = value
            Refresh()
        End Set
    End Property

    Property _ActiveBackgroundColor() As Color
        Get
            Return Prop_ActiveBackgroundColor
        End Get
        Set(ByVal value As Color)
            Prop_ActiveBackgroundColor = value
            Refresh()
        End Set
    End Property

    Property _ActiveForeColor() As Color
        Get
            Return Prop_ActiveForeColor
        End Get
        Set(ByVal value As Color)
            Prop_ActiveForeColor = value
            Refresh()
        End Set
    End Property

    Property _InactiveBackgroundColor() As Color
        Get
            Return Prop_InactiveBackgroundColor
        End Get
        Set(ByVal value As Color)
            Prop_InactiveBackgroundColor = value
            Refresh()
        End Set
    End Property

    Property _InactiveForeColor() As Color
        Get
            Return Prop_InactiveForeColor
        End Get
        Set(ByVal value As Color)
            Prop_InactiveForeColor = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' OnPaint casts the stored value to StringAlignment, so the order Left, Center, Right decides
    ''' the mapping.
    ''' </summary>
    Property _TextAlignment() As _TextAlign
        Get
            Return Prop_TextAlignment
        End Get
        Set(ByVal value As _TextAlign)
            Prop_TextAlignment = value
            Refresh()
        End Set
    End Property

    Private Sub Me_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
    End Sub
End Class
