''' <summary>
''' Дополнительные параметры пожарной зоны. Поля заполняет (и может запретить автовзятие и
''' "Круглосуточный") и сохраняет вызывающий (btnExtraZone_Click), если после закрытия
''' PrjConstants.endBttnPrsExtForm = 2. Кнопки задают код (0 изменить, 1 отменить, 2 применить,
''' 3 исходные значения) и форму не закрывают. Реле только отображаются.
''' </summary>
Public Class extParmFireZon

    ''' <summary>
    ''' Snapshot of the controls, taken by SaveParamBeforeEdit when an edit starts. Cancel restores
    ''' it, so cancel returns to the values shown just before the last Change or Default press.
    ''' </summary>
    Dim chbAutosetS As Boolean
    Dim chb24hourS As Boolean
    Dim tailBigJobPowerS As Boolean
    Dim valueSMS_S As String
    Dim chbRele1S As Boolean
    Dim chbRele2S As Boolean
    Dim chbRele3S As Boolean
    Dim chbRele4S As Boolean

    ''' <summary>
    ''' Must run before any control changes. btnDefault_Click calls it before clearing, so cancel
    ''' brings back the values from before the reset.
    ''' </summary>
    Private Sub SaveParamBeforeEdit()
        chbAutosetS = chbAutoset.Checked
        chb24hourS = chb24hour.Checked
        tailBigJobPowerS = tailBigJobPower.Checked
        valueSMS_S = valueSMS.Text
        chbRele1S = chbRele1.Checked
        chbRele2S = chbRele2.Checked
        chbRele3S = chbRele3.Checked
        chbRele4S = chbRele4.Checked
    End Sub

    Private Sub RestoreParamBeforeEdit()
        chbAutoset.Checked = chbAutosetS
        chb24hour.Checked = chb24hourS
        tailBigJobPower.Checked = tailBigJobPowerS
        valueSMS.Text = valueSMS_S
        chbRele1.Checked = chbRele1S
        chbRele2.Checked = chbRele2S
        chbRele3.Checked = chbRele3S
        chbRele4.Checked = chbRele4S
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Code 1 means the edit was dropped. The form stays open, and the caller keeps the fields
        ' unsaved.
        PrjConstants.endBttnPrsExtForm = 1
        RestoreParamBeforeEdit()

        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    ''' <summary>
    ''' InStr gives a position, and any nonzero position counts as found. Only the first forbidden
    ''' string in sim order is reported. An empty sim passes any text.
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
        ' The array has one element, so the apostrophe is the only rejected character.
        Dim prohibSim(0) As String

        'Проверка valueSMS на допустимые символы
        prohibSim(0) = "'"
        If (Not CheckDateSimAndLen(valueSMS.Text, "SMS", prohibSim)) Then
            ' On rejection the code and buttons stay unchanged, so editing continues.
            Exit Sub
        End If

        ' Code 2 is the only value that makes the caller save the fields after the form closes.
        PrjConstants.endBttnPrsExtForm = 2
        panelCtrlEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        ' Code 0 marks an edit in progress. Closing the form now leaves the fields unsaved.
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
        ' Code 3 marks cleared but unconfirmed values. They count only after OK sets code 2.
        PrjConstants.endBttnPrsExtForm = 3

        SaveParamBeforeEdit()

        panelCtrlEnabled.Enabled = True

        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True

        ' The relay boxes are cleared along with the editable fields.
        chbAutoset.Checked = False
        chb24hour.Checked = False
        tailBigJobPower.Checked = False
        valueSMS.Text = ""
        chbRele1.Checked = False
        chbRele2.Checked = False
        chbRele3.Checked = False
        chbRele4.Checked = False
    End Sub

End Class
