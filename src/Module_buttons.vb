''' <summary>
''' Provides a fixed table that maps numeric sender codes from the control hardware to display
''' labels and a kind (button or encoder). It also turns raw integer state values into readable text
''' for button presses and encoder rotation. The table is built once when the module initializes,
''' and lookups go through it by number.
''' </summary>
Module Module_buttons

    Class Class_Sender
        ''' <summary>
        ''' Code used as the lookup key in Get_Sender_Label; the numbers in the table do not repeat.
        ''' </summary>
        Public SenderNum As Integer
        Public SenderLabel As String
        Public SenderIsButton As Boolean = False
        Public SenderIsEncoder As Boolean = False
        Public SenderIsOther As Boolean = False
    End Class

    ''' <summary>
    ''' Filled by Set_Buttons_Map when the module first initializes; the same list is shared by
    ''' every lookup.
    ''' </summary>
    Public Senders As List(Of Class_Sender) = Set_Buttons_Map()

    ''' <summary>
    ''' Labels "Encoder 1" to "Encoder 3" appear twice: once under 211/222/233 flagged as a button,
    ''' and once under 210/220/230 flagged as an encoder. A label alone therefore does not identify
    ''' an entry; the number does. "Encoder 4" has only the encoder entry, and SenderIsOther is
    ''' False in every entry.
    ''' </summary>
    Function Set_Buttons_Map() As List(Of Class_Sender)
        Return New List(Of Class_Sender) From
        {
            New Class_Sender With {.SenderNum = 100, .SenderLabel = "F1", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 101, .SenderLabel = "F2", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 102, .SenderLabel = "F3", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 103, .SenderLabel = "F4", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 104, .SenderLabel = "F5", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 105, .SenderLabel = "F6", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 106, .SenderLabel = "F7", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 107, .SenderLabel = "F8", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 108, .SenderLabel = "F9", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 109, .SenderLabel = "F10", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 111, .SenderLabel = "More", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 112, .SenderLabel = "Main Screen", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 113, .SenderLabel = "Shift", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 121, .SenderLabel = "X-", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 122, .SenderLabel = "X+", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 123, .SenderLabel = "Y+", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 124, .SenderLabel = "Y-", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 125, .SenderLabel = "Z+", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 126, .SenderLabel = "Z-", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 211, .SenderLabel = "Encoder 1", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 222, .SenderLabel = "Encoder 2", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 233, .SenderLabel = "Encoder 3", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 130, .SenderLabel = "Reset", .SenderIsButton = True, .SenderIsEncoder = False, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 210, .SenderLabel = "Encoder 1", .SenderIsButton = False, .SenderIsEncoder = True, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 220, .SenderLabel = "Encoder 2", .SenderIsButton = False, .SenderIsEncoder = True, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 230, .SenderLabel = "Encoder 3", .SenderIsButton = False, .SenderIsEncoder = True, .SenderIsOther = False},
            New Class_Sender With {.SenderNum = 240, .SenderLabel = "Encoder 4", .SenderIsButton = False, .SenderIsEncoder = True, .SenderIsOther = False}
        }
    End Function

    ''' <summary>
    ''' Only 0 maps to "Release"; any other value, including negatives, maps to "Press".
    ''' </summary>
    Function Get_Button_State(ByVal st As Integer) As String
        Dim ReturnString As String = ""
        If st = 0 Then
            ReturnString = "Release"
        Else
            ReturnString = "Press"
        End If
        Return ReturnString
    End Function

    ''' <summary>
    ''' Only 0 maps to "Anti clockwise"; any other value maps to "Clockwise".
    ''' </summary>
    Function Get_Encoder_Rotation(ByVal st As Integer) As String
        Dim ReturnString As String = ""
        If st = 0 Then
            ReturnString = "Anti clockwise"
        Else
            ReturnString = "Clockwise"
        End If
        Return ReturnString
    End Function

    Function Get_Sender_Label(ByVal sn As Integer) As Class_Sender
        ' List.Find returns the first match, or Nothing when no entry has that number (for example
        ' 110 or 120), so callers must check for Nothing before reading the label.
        Return Senders.Find(Function(v) v.SenderNum = sn)
    End Function

End Module
