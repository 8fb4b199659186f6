''' <summary>
''' Picking a calendar date sets the public mBooOK flag to True and closes the form, so the flag
''' stays False if the form closes any other way.
''' </summary>
Public Class frmDateSelect
    Public mBooOK As Boolean = False

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        mBooOK = True
        Me.Close()
    End Sub
End Class
