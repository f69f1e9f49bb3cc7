' Stand-in for the GarrolioCombBoxEx control assembly, which can't be had here: the same ComboBox as
' the WakoCombBoxEx stand-in, whose back colour follows the focus.
Namespace GarrolioCombBoxEx
    Public Class GarrolioComboBoxEx
        Inherits WakoCombBoxEx.WakoComboBoxEx
    End Class
End Namespace
