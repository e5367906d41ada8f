''' <summary>
''' Lets the user pick a day on a month calendar and returns it through the shared gvReturnVal as an
''' eight-digit year, month, day string, then closes the form. The command button triggers this,
''' while the calendar and load handlers are empty.
''' </summary>
Public Class wndCalendar
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged

    End Sub

    Private Sub MonthCalendar1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthCalendar1.Click

    End Sub

    Private Sub MonthCalendar1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MonthCalendar1.MouseClick

    End Sub

    Private Sub MonthCalendar1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MonthCalendar1.MouseDown

    End Sub

    Private Sub MonthCalendar1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MonthCalendar1.MouseUp

    End Sub
    Private Sub btnOKClick()
        Dim strYYMM As String
        Dim arrYYMM() As String

        ' The date is formatted as year/month/day with "/" separators, independent of the
        ' current culture, so the split yields the parts in order.
        strYYMM = MonthCalendar1.SelectionStart.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
        ' The fixed format string guarantees exactly three parts: year, month and day.
        arrYYMM = strYYMM.Split("/")
        ' Joining the parts drops the separators, so year 2021, month 07 and day 03 gives
        ' "20210703".
        gvReturnVal = arrYYMM(0) & arrYYMM(1) & arrYYMM(2)
        ' gvReturnVal is set before the form closes.
        Me.Close()
    End Sub

    Private Sub wndCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CommandButton_Click(sender As Object, e As System.EventArgs) Handles CommandButton.Click
        Call btnOKClick()
    End Sub
End Class
