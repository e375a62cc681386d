' Stand-in for the host program's plug-in interface (Plugininterface.Entry). The host cannot be had
' here, so this holds only the member that the plug-in calls, answering with the homing-sequence
' selections that whoever creates it gives it.
Public Class Entry
    Private ReadOnly homingSelections As String()

    ''' <summary>
    ''' One selection for each of the host's homing combos 4 to 9, in that order: an axis letter X,
    ''' Y, Z, A, B, C or "None".
    ''' </summary>
    Public Sub New(ParamArray homingSelections As String())
        Me.homingSelections = homingSelections
    End Sub

    Public Function Getcomboboxselection(ByVal isHomingCombo As Boolean, ByVal comboNumber As Integer) As String
        Return homingSelections(comboNumber - 4)
    End Function
End Class
