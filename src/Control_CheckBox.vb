''' <summary>
''' The project's own check box, used on the configuration dialog.
''' </summary>
Public Class Control_CheckBox
    Inherits CheckBox
End Class
