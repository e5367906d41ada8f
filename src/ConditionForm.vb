' Windows form whose only behavior is passing itself and True to gsFormPosition when it loads.
Option Strict Off
Option Explicit On
Friend Class ConditionForm
    Inherits System.Windows.Forms.Form

    Private Sub ConditionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        gsFormPosition(Me, True)
    End Sub

End Class
