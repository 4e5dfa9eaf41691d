''' <summary>
''' Closes the dialog with an OK result when its button is clicked.
''' </summary>
Public Class setting

    Private Sub btnOkSetting_Click(sender As System.Object, e As System.EventArgs) Handles btnOkSetting.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
