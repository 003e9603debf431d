' Stand-ins for rrice.controls.mobile, the device's label, button and check box:
' the desktop Label, Button and CheckBox do the work.
Namespace rrice.controls.mobile

    Public Class AdvLabel
        Inherits Label
    End Class

    Public Class AdvButton
        Inherits Button
    End Class

    Public Class AdvCheckBox
        Inherits CheckBox
    End Class

End Namespace
