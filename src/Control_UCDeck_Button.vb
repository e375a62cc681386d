''' <summary>
''' A button of the control deck, drawn on the configuration dialog as the project's drawn button.
''' </summary>
Public Class Control_UCDeck_Button
    Inherits Control_Button
End Class
