''' <summary>
''' The project's own controls, as the dialog uses them.
''' </summary>
Public Class ControlTests
    Inherits PluginTest

    <Fact>
    Public Sub A_numbers_only_text_box_takes_digits_and_backspace_and_is_yellow_only_while_enabled()
        Dim box As New Control_TextBox With {.NumbersOnly = True}
        ' The lambda raises the key press through the box's own OnKeyPress and returns Handled, so
        ' True means the box refused the key.
        Dim refused = Function(key As Char)
                          Dim press As New KeyPressEventArgs(key)
                          Raise(box, "OnKeyPress", press)
                          Return press.Handled
                      End Function
        ' ChrW(8) is backspace, and slash and colon are the characters just below "0" and just
        ' above "9", so these five keys test both edges of the digit range.
        Assert.Equal({False, False, False, True, True}, {"0"c, "9"c, ChrW(8), "/"c, ":"c}.Select(refused))
        box.Enabled = False
        Assert.Equal(SystemColors.Window, box.BackColor)
        box.Enabled = True
        ' The colour is checked again after re-enabling, so it must follow each change of Enabled
        ' and not only the first.
        Assert.Equal(Color.FromArgb(255, 255, 192), box.BackColor)
    End Sub

    <Fact>
    Public Sub A_button_pressed_and_released_on_its_face_clicks_only_while_enabled_and_shows_its_switch_label()
        Dim button As New Control_Button With {.Size = New Size(100, 40)}
        Dim clicks As Integer = 0
        AddHandler button.Click, Sub(sender, e) clicks += 1
        ' Mouse events go to this single child Label, the button's face, not to the button itself.
        Dim face As Label = button.Controls.OfType(Of Label)().Single()
        Dim leftButton As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        Raise(face, "OnMouseDown", leftButton)
        ' Pressing may restyle the face, but it must leave the same single label in place.
        Assert.Same(face, button.Controls.OfType(Of Label)().Single())
        Raise(face, "OnMouseUp", leftButton)
        button.Enabled = False
        ClickOn(button)
        ' The click raised while disabled must not count, so the one click comes only from the
        ' press and release on the face.
        Assert.Equal(1, clicks)

        button._SwitchMode = Control_Button.SwitchMode.Yes
        button._SwitchStatus = True
        Assert.Equal("ON", button.Controls.OfType(Of Label)().Single().Text)
        button._SwitchStatus = False
        Assert.Equal("OFF", button.Controls.OfType(Of Label)().Single().Text)

        ' Turning a flashing LED off keeps the face label.
        button._LedVisible = True
        button._LedFlashing = True
        button._LedFlashing = False
        Assert.Equal("OFF", button.Controls.OfType(Of Label)().Single().Text)
    End Sub
End Class
