''' <summary>
''' Extra parameters of a fire zone. The caller fills the boxes, may lock autoset and 24-hour,
''' shows the dialog and saves only when PrjConstants.endBttnPrsExtForm is 2 after it closes. The
''' buttons set the code (0 change, 1 cancel, 2 apply, 3 defaults) and do not close the form; the
''' window's close box does. The relay boxes only display.
''' </summary>
Public Class extParmFireZon

    Dim chbAutosetS As Boolean
    Dim chb24hourS As Boolean
    Dim tailBigJobPowerS As Boolean
    Dim valueSMS_S As String

    Private Sub SaveParamBeforeEdit()
        chbAutosetS = chbAutoset.Checked
        chb24hourS = chb24hour.Checked
        tailBigJobPowerS = tailBigJobPower.Checked
        valueSMS_S = valueSMS.Text
    End Sub

    Private Sub RestoreParamBeforeEdit()
        chbAutoset.Checked = chbAutosetS
        chb24hour.Checked = chb24hourS
        tailBigJobPower.Checked = tailBigJobPowerS
        valueSMS.Text = valueSMS_S
    End Sub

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

    Private Sub extParmFireZon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 111 matches none of the button codes, so a 2 left by an earlier dialog cannot make the
        ' caller save.
        PrjConstants.endBttnPrsExtForm = 111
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

        chbAutoset.Checked = False
        chb24hour.Checked = False
        tailBigJobPower.Checked = False
        valueSMS.Text = ""
    End Sub

End Class
