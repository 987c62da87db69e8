' Stands in for the third-party VbPowerPack.UtilityToolBar. The Scheduler's designer creates one
' and sets these properties, but never adds it to a form.
Namespace Global.VbPowerPack

    Public Enum UtilityToolBarIconOptions
        Individual
    End Enum

    Public Enum UtilityToolBarShowText
        SelectedItem
    End Enum

    Public Class UtilityToolBar
        Inherits Control

        Public Property DropDownArrows As Boolean
        Public Property IconOptions As UtilityToolBarIconOptions
        Public Property ShowText As UtilityToolBarShowText
        Public Property ShowToolTips As Boolean
        Public Property TextAlign As Boolean
    End Class

End Namespace
