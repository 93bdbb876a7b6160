''' <summary>
''' Shows a calendar at the mouse pointer, copies the picked date into calObj's SelectionStart, then
''' closes itself.
''' </summary>
Public Class frmCalendario
    Private Sub frmCalendario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Location = Cursor.Position
    End Sub

    Private Sub mcCal_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mcCal.DateSelected
        calObj.SelectionStart = mcCal.SelectionStart
        Me.Close()
    End Sub
End Class
