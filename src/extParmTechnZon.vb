''' <summary>
''' Runs an edit cycle for a set of check boxes and an SMS text field. Change or Default snapshots
''' the current values and unlocks the panel along with OK and Cancel. Cancel restores the snapshot,
''' and OK accepts the values once the SMS text has no apostrophe. Each button writes its own code
''' to PrjConstants.endBttnPrsExtForm and then sets the buttons for the next step.
''' </summary>
Public Class extParmTechnZon

    Dim chb24hourS As Boolean
    Dim chbFailVTS_S As Boolean
    Dim fixActivS As Boolean
    Dim valueSMS_S As String
    Dim chbRele1S As Boolean
    Dim chbRele2S As Boolean
    Dim chbRele3S As Boolean

    ''' <summary>
    ''' Snapshot for Cancel. It covers the 24-hour, VTS, fixActiv, SMS and relay 1–3 boxes only, so
    ''' relay 4 keeps whatever it holds when Cancel restores.
    ''' </summary>
    Private Sub SaveParamBeforeEdit()
        chb24hourS = chb24hour.Checked
        chbFailVTS_S = chbFailVTS.Checked
        fixActivS = fixActiv.Checked
        valueSMS_S = valueSMS.Text
        chbRele1S = chbRele1.Checked
        chbRele2S = chbRele2.Checked
        chbRele3S = chbRele3.Checked
    End Sub

    ''' <summary>
    ''' Copies each snapshot field back to its control, undoing only what SaveParamBeforeEdit
    ''' captured.
    ''' </summary>
    Private Sub RestoreParamBeforeEdit()
        chb24hour.Checked = chb24hourS
        chbFailVTS.Checked = chbFailVTS_S
        fixActiv.Checked = fixActivS
        valueSMS.Text = valueSMS_S
        chbRele1.Checked = chbRele1S
        chbRele2.Checked = chbRele2S
        chbRele3.Checked = chbRele3S
    End Sub


    Private Sub btnCancelExtraDev_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Code 1 marks Cancel. The other handlers write 0 for Change, 2 for OK and 3 for Default.
        PrjConstants.endBttnPrsExtForm = 1
        RestoreParamBeforeEdit()

        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub


    ''' <summary>
    ''' Checks characters only. It returns False at the first entry of sim found in text, because
    ''' InStr gives a nonzero position that counts as True. It returns True when nothing matches or
    ''' sim is empty.
    ''' </summary>
    Private Function CheckDateSimAndLen(text As String, nameField As String, sim() As String) As Boolean
        For i = 0 To sim.Length - 1
            If InStr(text, sim(i)) Then
                MsgBox("ВНИМАНИЕ! В тексте поля " & nameField & " присутствует недопустимый символ (" & sim(i) & ") !", MsgBoxStyle.Information)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub btnOkTelDev_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim prohibSim(0) As String

        'Проверка valueSMS на допустимые символы
        prohibSim(0) = "'"
        If (Not CheckDateSimAndLen(valueSMS.Text, "SMS", prohibSim)) Then
            ' When the text is rejected, the panel and OK/Cancel stay enabled and
            ' endBttnPrsExtForm keeps its earlier code, so the user can correct the text and
            ' retry.
            Exit Sub
        End If

        PrjConstants.endBttnPrsExtForm = 2
        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    Private Sub btnChgTelDev_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        PrjConstants.endBttnPrsExtForm = 0
        SaveParamBeforeEdit()

        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True

        panelCtrlEnabled.Enabled = True

        valueSMS.SelectAll()
        valueSMS.Focus()

    End Sub

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        PrjConstants.endBttnPrsExtForm = 3

        ' The snapshot is taken before clearing, so Cancel brings back the values held before
        ' Default, not the cleared ones.
        SaveParamBeforeEdit()

        panelCtrlEnabled.Enabled = True

        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True

        chb24hour.Checked = False
        chbFailVTS.Checked = False
        fixActiv.Checked = False
        valueSMS.Text = ""
        chbRele1.Checked = False
        chbRele2.Checked = False
        chbRele3.Checked = False

    End Sub

End Class
