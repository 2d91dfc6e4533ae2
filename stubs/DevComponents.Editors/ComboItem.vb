' Stand-in for DevComponents.Editors : ComboItem, an entry of a combo box that shows its Text.

Namespace Global.DevComponents.Editors

    Public Class ComboItem
        Inherits Component

        Public Property Text As String = ""

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Namespace
