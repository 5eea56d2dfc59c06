''' <summary>
''' Places the form at the desktop's top-left corner once it is shown.
''' </summary>
Public Class Form85

    Private Sub Form85_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.StartPosition = FormStartPosition.Manual
        Me.DesktopLocation = New Point(0, 0)
    End Sub
End Class
