''' <summary>
''' Дополнительные параметры охранной зоны. Поля заполняет и сохраняет вызывающий (btnExtraZone_Click),
''' если после закрытия PrjConstants.endBttnPrsExtForm = 2. Кнопки задают код (0 изменить, 1 отменить,
''' 2 применить, 3 исходные значения) и форму не закрывают. Реле только отображаются.
''' </summary>
Public Class extParamAlarmZon

    ''' <summary>
    ''' The fields ending in S hold the control values taken when editing starts, so that Cancel can
    ''' put them back.
    ''' </summary>
    Dim licenseDelayInOutS As Boolean
    Dim openDoorS As Boolean
    Dim alarmButtonS As Boolean
    Dim lowAlarmS As Boolean
    Dim controlTailOffS As Boolean
    Dim autosetS As Boolean
    Dim chb24hourS As Boolean
    Dim valueSMS_S As String

    Private Sub SaveParamBeforeEdit()
        licenseDelayInOutS = licenseDelayInOut.Checked
        openDoorS = openDoor.Checked
        alarmButtonS = alarmButton.Checked
        lowAlarmS = lowAlarm.Checked
        controlTailOffS = controlTailOff.Checked
        autosetS = autoset.Checked
        chb24hourS = chb24hour.Checked
        valueSMS_S = valueSMS.Text
    End Sub

    ''' <summary>
    ''' Relies on SaveParamBeforeEdit having run first; Cancel is enabled only by Change or Default,
    ''' and both of them call it.
    ''' </summary>
    Private Sub RestoreParamBeforeEdit()
        licenseDelayInOut.Checked = licenseDelayInOutS
        ' openDoor и pauseOnExit - один признак, пара переключателей
        openDoor.Checked = openDoorS
        ' Only openDoor is saved, so pauseOnExit is restored as its opposite and the pair stays
        ' consistent.
        pauseOnExit.Checked = Not openDoorS
        alarmButton.Checked = alarmButtonS
        lowAlarm.Checked = lowAlarmS
        controlTailOff.Checked = controlTailOffS
        autoset.Checked = autosetS
        chb24hour.Checked = chb24hourS
        valueSMS.Text = valueSMS_S
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        PrjConstants.endBttnPrsExtForm = 1
        RestoreParamBeforeEdit()

        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks each entry of sim in order with InStr, where any nonzero position counts as True, and
    ''' stops at the first one found after telling the user; an empty sim array always passes.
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

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' A one-element array holding the single quote, the only character refused in the SMS
        ' text.
        Dim prohibSim(0) As String

        'Проверка valueSMS на допустимые символы
        prohibSim(0) = "'"
        If (Not CheckDateSimAndLen(valueSMS.Text, "SMS", prohibSim)) Then
            Exit Sub
        End If

        ' Code 2 is what makes the caller save the fields, and it is set only after the check
        ' passes, so refused text leaves the earlier code in place.
        PrjConstants.endBttnPrsExtForm = 2
        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        PrjConstants.endBttnPrsExtForm = 0
        SaveParamBeforeEdit()

        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True

        panelCtrlEnabled.Enabled = True

        valueSMS.SelectAll()
        valueSMS.Focus()
    End Sub

    ''' <summary>
    ''' Takes a snapshot before filling in the defaults, so Cancel returns to what was shown;
    ''' nothing counts as applied until Ok sets code 2.
    ''' </summary>
    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        PrjConstants.endBttnPrsExtForm = 3

        SaveParamBeforeEdit()

        panelCtrlEnabled.Enabled = True

        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True

        licenseDelayInOut.Checked = False
        ' The defaults keep the openDoor and pauseOnExit pair opposite, with pauseOnExit on.
        openDoor.Checked = False
        pauseOnExit.Checked = True
        alarmButton.Checked = False
        lowAlarm.Checked = False
        controlTailOff.Checked = False
        autoset.Checked = False
        chb24hour.Checked = False
        valueSMS.Text = ""
    End Sub

End Class
