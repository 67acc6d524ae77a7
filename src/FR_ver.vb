''' <summary>
''' A dialog whose only action is closing; the Label2 click handler does nothing.
''' </summary>
Public Class FR_ver

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

   
    Private Sub BT_verClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_verClose.Click
        Me.Close()

    End Sub
End Class
