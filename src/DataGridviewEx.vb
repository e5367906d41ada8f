''' <summary>
''' Subclasses DataGridView and adds or overrides no member.
''' </summary>
Public Class DataGridviewEx
    Inherits DataGridView
End Class
