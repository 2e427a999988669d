''' <summary>
''' Derives from DataGridView and adds or changes no members.
''' </summary>
Public Class DataGridViewPlus
    Inherits DataGridView

End Class
