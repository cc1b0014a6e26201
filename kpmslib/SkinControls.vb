Namespace jaltavan.SkinControls

    ' The skinned controls of the forms. They draw as the standard controls; the window skin
    ' itself comes from the skin engine.

    Public Enum Schemes
        kpmslib
    End Enum

    Public Class SkinButton
        Inherits Button
    End Class

    Public Class SkinRadioButton
        Inherits RadioButton
    End Class

    Public Class SkinCheckBox
        Inherits CheckBox
    End Class

    Public Class SkinImage
        Inherits PictureBox

        Public Property Scheme As Schemes
    End Class

End Namespace
