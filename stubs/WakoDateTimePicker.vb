' Stand-in for the WakoDateTimePicker control assembly, which can't be had here: the designer sets
' nothing of its own on it, so it is a plain DateTimePicker.
Namespace WakoDateTimePicker
    Public Class WakoDateTimePicker
        Inherits DateTimePicker
    End Class
End Namespace
