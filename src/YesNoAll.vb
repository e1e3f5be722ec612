''' <summary>
''' Records the user's answer in the shared Cancel flag, False on Yes and True on No, then closes
''' the dialog.
''' </summary>
Public Class YesNoAll

    Private Sub Yes_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yes_Button.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub No_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No_Button.Click
        ' Main reads Cancel after the dialog closes.
        Cancel = True
        Me.Close()
    End Sub
End Class
