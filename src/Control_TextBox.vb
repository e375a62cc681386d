''' <summary>
''' Text box that tints itself pale yellow while enabled, can restrict typing to the digits 0 to 9,
''' and hands focus to its parent whenever it is read-only.
''' </summary>
Public Class Control_TextBox
    Dim _NumbersOnly As Boolean

    Private Sub Control_TextBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

        Select Case Enabled
            Case True
                ' RGB 255, 255, 192 is the pale yellow for enabled boxes; a disabled box falls
                ' back to the system window color.
                BackColor = Color.FromArgb(255, 255, 192)
            Case False
                BackColor = SystemColors.Window
        End Select
    End Sub

    Private Sub Control_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If NumbersOnly = True Then
            If e.KeyChar <> ControlChars.Back Then 'Allow backspace
                ' Codes 48 to 57 are the digits 0 to 9; any other typed character except backspace
                ' is cancelled through Handled.
                If Asc(e.KeyChar) < 48 OrElse Asc(e.KeyChar) > 57 Then 'numbers by ASCII 48-57
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub Control_TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' A read-only box passes focus straight to its parent, so it never keeps focus unless it
        ' has no parent.
        If Me.ReadOnly = True Then
            If Not Parent Is Nothing Then
                Parent.Focus()
            End If
        End If
    End Sub

    Private Sub Control_TextBox_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReadOnlyChanged
        Select Case Me.ReadOnly
            Case True
                If Not Parent Is Nothing Then
                    Parent.Focus()
                End If
            Case False

        End Select
    End Sub

    Public Property NumbersOnly() As Boolean
        Get
            Return _NumbersOnly
        End Get
        Set(ByVal value As Boolean)
            _NumbersOnly = value
        End Set
    End Property
End Class
