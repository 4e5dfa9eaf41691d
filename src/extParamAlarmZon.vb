''' <summary>
''' Extra parameters of a security zone. The caller fills the boxes, shows the dialog and saves
''' them only when PrjConstants.endBttnPrsExtForm is 2 after it closes. The buttons set the code
''' (0 change, 1 cancel, 2 apply, 3 defaults) and do not close the form; the window's close box
''' does. The relay boxes only display.
''' </summary>
Public Class extParamAlarmZon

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

    Private Sub RestoreParamBeforeEdit()
        licenseDelayInOut.Checked = licenseDelayInOutS
        ' openDoor and pauseOnExit are one flag shown as a pair of radio buttons.
        openDoor.Checked = openDoorS
        pauseOnExit.Checked = Not openDoorS
        alarmButton.Checked = alarmButtonS
        lowAlarm.Checked = lowAlarmS
        controlTailOff.Checked = controlTailOffS
        autoset.Checked = autosetS
        chb24hour.Checked = chb24hourS
        valueSMS.Text = valueSMS_S
    End Sub

    ''' <summary>
    ''' Factory tactics: every flag off, so the exit pause is on. The SMS is left as it is.
    ''' </summary>
    Private Sub SetDefaultTactics()
        licenseDelayInOut.Checked = False
        openDoor.Checked = False
        pauseOnExit.Checked = True
        alarmButton.Checked = False
        lowAlarm.Checked = False
        controlTailOff.Checked = False
        autoset.Checked = False
        chb24hour.Checked = False
    End Sub

    ''' <summary>
    ''' At most one of entry/exit delay, alarm button and autoset may be set, and tail-off
    ''' blocking and 24-hour may not both be set.
    ''' </summary>
    Private Function IsTacticsConsistent() As Boolean
        Dim numChecked As Integer = 0

        If licenseDelayInOut.Checked Then numChecked = numChecked + 1
        If alarmButton.Checked Then numChecked = numChecked + 1
        If autoset.Checked Then numChecked = numChecked + 1

        Return numChecked <= 1 And Not (controlTailOff.Checked And chb24hour.Checked)
    End Function

    Private Sub OpenForEdit()
        panelCtrlEnabled.Enabled = True
        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True
    End Sub

    Private Sub LockForEdit()
        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    ''' <summary>
    ''' Stops at the first forbidden string and shows one message. InStr gives 0 when absent, so any
    ''' position counts as found; an empty list returns True.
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

    Private Sub extParamAlarmZon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 111 matches none of the button codes, so a 2 left by an earlier dialog cannot make the
        ' caller save.
        PrjConstants.endBttnPrsExtForm = 111

        ' The caller has warned that contradictory tactics are replaced by the factory ones. They
        ' are put in here as the defaults button does: Apply saves them, Cancel brings back the
        ' stored ones.
        If Not IsTacticsConsistent() Then
            PrjConstants.endBttnPrsExtForm = 3
            SaveParamBeforeEdit()
            SetDefaultTactics()
            OpenForEdit()
        End If
    End Sub

    ' Checking one of entry/exit delay, alarm button and autoset clears the other two. Click is
    ' raised by the user only, so the values the caller loads are left as they are.
    Private Sub OneOfThree_Click(sender As Object, e As EventArgs) Handles licenseDelayInOut.Click, alarmButton.Click, autoset.Click
        Dim box As CheckBox = CType(sender, CheckBox)

        If Not box.Checked Then Exit Sub
        If box IsNot licenseDelayInOut Then licenseDelayInOut.Checked = False
        If box IsNot alarmButton Then alarmButton.Checked = False
        If box IsNot autoset Then autoset.Checked = False
    End Sub

    ' Tail-off blocking and 24-hour exclude each other.
    Private Sub TailOffOr24hour_Click(sender As Object, e As EventArgs) Handles controlTailOff.Click, chb24hour.Click
        If Not CType(sender, CheckBox).Checked Then Exit Sub
        If sender Is controlTailOff Then
            chb24hour.Checked = False
        Else
            controlTailOff.Checked = False
        End If
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        ' Button codes: 0 change, 1 cancel, 2 apply, 3 defaults.
        PrjConstants.endBttnPrsExtForm = 0
        SaveParamBeforeEdit()
        OpenForEdit()

        valueSMS.SelectAll()
        valueSMS.Focus()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        PrjConstants.endBttnPrsExtForm = 1
        RestoreParamBeforeEdit()
        LockForEdit()
    End Sub

    ''' <summary>
    ''' A failed check leaves the code and the edit mode as they are, so nothing is saved.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The apostrophe is the only forbidden character here.
        Dim prohibSim() As String = {"'"}

        If Not IsTacticsConsistent() Then
            MsgBox("ВНИМАНИЕ!  Тактики противоречат друг другу: из задержки на вход и выход, тревожной кнопки и автовзятия допустима только одна, а блокировка при обрыве несовместима с тактикой ""Круглосуточный"".", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If
        'Проверка valueSMS на допустимые символы
        If Not CheckDateSimAndLen(valueSMS.Text, "SMS", prohibSim) Then
            Exit Sub
        End If

        PrjConstants.endBttnPrsExtForm = 2
        LockForEdit()
    End Sub

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        PrjConstants.endBttnPrsExtForm = 3

        ' Saved before clearing, so Cancel returns the values shown before defaults.
        SaveParamBeforeEdit()
        OpenForEdit()

        SetDefaultTactics()
        valueSMS.Text = ""
    End Sub

End Class
