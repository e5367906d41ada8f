Public Class LabelInsatsuPrev
    Inherits System.Windows.Forms.Form
End Class
