Public Class extraParmTelCallDev
    'Сохраняет соединение с базами данных
    Protected dataIO_DB As workWithDB
    'Объявление констант
    Const cIsInCall As Boolean = False
    Const cNumRepCall As Integer = 0
    Const cPassword As String = ""

    Dim isInCall As Boolean                       ' Запрещение входящего звонка
    Dim numRepeatCall As Integer                  ' Количество звонков
    Dim passwordSave As String                    ' Пароль смены основных параметров
    Dim transSecsMints(1) As Integer               ' Интервалы передачи в секундах и минутах
    Dim saveNumTeleph1 As String                   ' телефон №1 для передачи событий в пульт
    Dim saveNumTeleph2 As String                   ' телефон №2 для передачи событий в пульт
    Dim saveIsTeleph1ForPult As Boolean            ' Запрещение передачи на пульт
    Dim numClickOnPsswd As Integer = 1             ' количество щелчков в поле вторичного ввода пароля
    Dim num2ClickOnPsswd As Integer = 1            ' количество щелчков в поле повторного ввода пароля
    Dim uSSDSave As String = ""                        ' построение запроса баланса
    'число свабодных строк таблицы распределения
    Const onlyOneTelForPult As Integer = 1
    Const notTelForPult As Integer = 2

    Private Sub defaultValueButton()
        ' Кнопка Изменить в активном положении 
        chgExtraParmDev.Enabled = True
        ' кнопка Отменить неактивна 
        cancelExtraParmDev.Enabled = False
        'Кнопка Применить в неактивном положении
        okExtraParmDev.Enabled = False
        'Группы кнопок заблокированы ввод заблокирован
        panelCtrlEnabled.Enabled = False
        ' A disabled group box locks the phone fields and the interval even when their own Enabled
        ' is True.
        grbCtrlEnabled2.Enabled = False
    End Sub

    Private Sub extraParmTelCallDev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Создает объект для работы с базами данных
        dataIO_DB = New workWithDB(PrjConstants.connProviderConfig)
        ' нажатие кнопки изменить
        defaultValueButton()
        ' When incoming calls are off at load, this clears and locks both password fields.
        CheckSetInputRing()
        ' Setting Checked raises isVetta50GSM_CheckedChanged, which enables the phone fields. They
        ' stay unusable while grbCtrlEnabled2 is disabled.
        If Trim(telForPult1.Text).Length > 0 Then
            isVetta50GSM.Checked = True
        Else : isVetta50GSM.Checked = False
        End If

        ' typeMassage is compared with the constants 1 (one free row) and 2 (no free rows). With
        ' no free rows, the whole console section is hidden.
        If mainFormVS.typeMassage = notTelForPult Then
            ' запрет на ведение номера в пустой телефон таблицы распределения номеров
            Panel1.Visible = False
            grbCtrlEnabled2.Visible = False
            messageWarning.Text = "    Внимание! Нет свободных строк для ввода телефона для пульта. " &
                "    Удалите ненужные телефоны и повторите ввод."
        ElseIf mainFormVS.typeMassage = onlyOneTelForPult Then
            ' Только один телефон в теблице распределения номеров присутствует
            messageWarning.Text = "    Внимание! Таблица занята телефонами, можно ввести только один телефон. " &
                "  Если хотите ввести два телефона, удалите ненужный и повторите ввод."
        End If
    End Sub

    Private Function CheckDateSimAndLen(ByVal text As String, ByVal nameField As String, ByVal sim() As String) As Boolean
        Dim n As Integer
        Dim resultName As String


        ' поиск запретных символов
        For n = 0 To sim.Length - 1
            ' InStr returns 0 when the character is absent, so any nonzero position counts as
            ' found. The check stops at the first forbidden character.
            If InStr(text, sim(n)) Then
                resultName = "ВНИМАНИЕ! В тексте поля " & nameField & " присутствует недопустимый символ (" & sim(n) & ") !"
                MsgBox(resultName, MsgBoxStyle.Information)
                Return (False)
            End If
        Next
        Return (True)

    End Function

    Private Sub btnCancelExtraDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelExtraParmDev.Click
        ' признак нажатия клавиши отмена закладка Элекрон. прибор
        PrjConstants.endBttnPrsExtForm = 1
        ' вернуть сохраненные значение доп. перемеонных
        returnSaveParam()
        ' переводит форму в состояние по умолчанию для действия
        defaultValueButton()

    End Sub

    ''' <summary>
    ''' Returns True when the code is invalid, and the caller stops the save on True. A lone "*"
    ''' passes, and a blank field is reset to "*" and also passes.
    ''' </summary>
    Private Function CheckUSSD(ByVal uSSD As String) As Boolean
        ' корректность формирования ussd  поля
        Dim resultName As String
        Dim i As Integer
        Dim m As Boolean = False

        If uSSD = "*" Then
            Return m
        End If

        If Trim(uSSD) = "" Then
            Me.uSSD.Text = "*"
            Return m
        End If

        ' Only the inner characters must be digits; the first and last are skipped. For "*911#",
        ' Len is 5, i runs 1 to 3, and Mid checks positions 2 to 4, which is "911". The closing
        ' character is not checked.
        For i = 1 To Len(uSSD) - 1 - 1
            If Mid(uSSD, i + 1, 1) Like "[0-9]" = False Then
                m = True
            End If
        Next i

        If uSSD(0) <> "#" And uSSD(0) <> "*" Then
            m = True
        End If

        If m = True Then
            resultName = "Внимание! Номер USSD содержит посторонние символы. Введите корректный номер (например, *911#), по окончанию ввода нажмите клавишу Enter."
            MsgBox(resultName, MsgBoxStyle.OkOnly, "")
            Return m
        End If

        Return m
    End Function

    ''' <summary>
    ''' Every failed check exits before endBttnPrsExtForm is set to 2, so the form stays in edit
    ''' mode and keeps the entered values.
    ''' </summary>
    Private Sub btnOkTelDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okExtraParmDev.Click
        ' проверка на заполнение пароля
        If yesInputRing.Checked Then
            If valueRepeatPasswd.Text.Length = 0 Or valuePassword.Text.Length = 0 Then
                MsgBox("ВНИМАНИЕ!  Не введен пароль! Введите пароль в обоих полях!", MsgBoxStyle.Question, "Не введен пароль!")
                Exit Sub
            End If

            If CheckDateSimAndLen(valueRepeatPasswd.Text, "Пароль", {"'"}) = False Then
                Exit Sub
            End If

            ' Both fields use the mask "00000", so only a full five-digit entry passes this check.
            If valueRepeatPasswd.Text.Length < 5 Or valuePassword.Text.Length < 5 Then
                MsgBox("ВНИМАНИЕ!  Длина пароля должна быть 5 символов.", MsgBoxStyle.Question, "Длина пароля слишком мала!")
                Exit Sub
            End If

            If valuePassword.Text <> valueRepeatPasswd.Text Then
                MsgBox("ВНИМАНИЕ!  Пароли не совпадают!", MsgBoxStyle.Question, "ВНИМАНИЕ!")
                Exit Sub
            End If

        Else
            ' The warning is informational only. The passwords are cleared and the save goes on.
            If valuePassword.Text <> "" Or valueRepeatPasswd.Text <> "" Then
                MsgBox("ВНИМАНИЕ!  При запрете входящих звонков, пароль не задается (пустой) .", MsgBoxStyle.Question, "Пароли не совпадают!")
            End If
            valuePassword.Text = ""
            valueRepeatPasswd.Text = ""
        End If

        ' проверка ussd
        If CheckUSSD(Trim(uSSD.Text)) Then
            Exit Sub
        End If

        If isVetta50GSM.Checked Then
            ' Phone 1 is required when sending to the console. Phone 2 may stay empty and is
            ' skipped in the loop.
            If Trim(telForPult1.Text).Length = 0 Then
                MsgBox("ВНИМАНИЕ!  Нельзя сохранять пустые значения телефонов или пустым первый телефон.", MsgBoxStyle.Information, "Введите номер телефона!")
                Exit Sub
            End If

            Dim templText As String = ""
            Dim i As Integer
            Dim s() As String = {"'"}
            Dim m As String = ""
            Dim mm As String
            For i = 0 To 1
                If i = 0 Then
                    m = telForPult1.Text
                Else
                    m = telForPult2.Text
                End If
                mm = ""
                mm = Trim(m)
                If mm.Length > 0 Then
                    If CheckDateSimAndLen(m, "Телефон №" & i + 1, s) = False Then
                        Exit Sub
                    End If
                    ' A result of "error" stops the save without a message here.
                    templText = dataIO_DB.GetOnlyDigitInStr(m)
                    If templText = "error" Then
                        Exit Sub
                    End If

                    If Trim(m).Length > 0 Then
                        ' The length limit counts digits only, so separators do not count toward
                        ' the 15.
                        If templText.Length > 15 Then
                            MsgBox("Внимание! Длинна номера телефона (без разделителей) не может превышать " & 15 & " символов !", MsgBoxStyle.OkOnly, "")
                            Exit Sub
                        End If
                    End If
                End If
            Next
        End If
        ' признак нажатия клавиши Применить закладка Элекрон. прибор
        PrjConstants.endBttnPrsExtForm = 2
        ' переводит форму в состояние по умолчанию для действия
        defaultValueButton()
    End Sub

    ''' <summary>
    ''' Items are "3", "2", "1", so the index is 3 minus the shown value; for "1" it is 3 - 1 = 2.
    ''' With no selection Text is empty and CInt fails.
    ''' </summary>
    Private Sub OnPressChangeOrBeginValue()
        ' Проверка отображения значения повтора звонков
        valueRepeatRings.SetSelected(3 - CInt(valueRepeatRings.Text), True)
        ' Делает панель активной
        panelCtrlEnabled.Enabled = True
        ' Запрещает кнопку изменить
        chgExtraParmDev.Enabled = False
        ' Разрешает кнопку Отменить
        cancelExtraParmDev.Enabled = True
        ' Разрешает кнопку Применить
        okExtraParmDev.Enabled = True
        'Разрешает ввод и делает активной кнопку Передавать на ведущий пульт ВЕТТА GSM Vetta50GSM
        isVetta50GSM.Enabled = True
        ' Разрешает ввод и делает активной панель отправки на GSM ШДЗ в группе Дополнительные свойства ШДЗ
        grbCtrlEnabled2.Enabled = True
        ' разрешение активности телефона №1
        Label4.Enabled = True
        ' разрешение активности телефона №2
        Label2.Enabled = True
    End Sub

    Private Sub chgExtraParmDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chgExtraParmDev.Click
        ' признак нажатия клавиши изменить закладка Элекрон. прибор
        PrjConstants.endBttnPrsExtForm = 0
        ' сохраняет введенные до нажатия кнопки изменить значения
        saveParamBeforeEdit()
        OnPressChangeOrBeginValue()
        ' The phone fields are enabled only while the console checkbox is on. Otherwise its
        ' handler controls them.
        If isVetta50GSM.Checked Then
            telForPult1.Enabled = True
            telForPult2.Enabled = True
        End If

        If mainFormVS.typeMassage = onlyOneTelForPult Then
            MsgBox(" Внимание! Таблица занята телефонами, можно ввести только один телефон. Если хотите ввести два телефона, удалите ненужный и повторите ввод.", MsgBoxStyle.Information, "")
            messageWarning.Text = "    Внимание! Таблица занята телефонами, можно ввести только один телефон. " &
                "  Если хотите ввести два телефона, удалите ненужный и повторите ввод."
        End If
    End Sub

    Private Sub defaultExtraParmDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles defaultExtraParmDev.Click
        ' признак нажатия клавиши исходные значения Закладка Элекрон. прибор
        PrjConstants.endBttnPrsExtForm = 3
        ' Without Change pressed first, the values shown are saved here for Cancel
        If chgExtraParmDev.Enabled Then saveParamBeforeEdit()
        OnPressChangeOrBeginValue()
        ' строка запроса балланса 
        uSSD.Text = "*"
        ' запрет входящих звонков
        yesInputRing.Checked = cIsInCall
        ' количество звонков
        valueRepeatRings.SelectedIndex = 2
        ' пароль
        valuePassword.Text = cPassword
        ' интервал передач
        valueTransMints.Value = 0
        ' запрешение передачи на пульт
        telForPult1.Text = ""
        telForPult2.Text = ""
        ' Unchecking runs the handler, which disables both phone fields and the interval.
        isVetta50GSM.Checked = False
    End Sub

    ''' <summary>
    ''' Snapshot taken for Cancel. The repeat-password field is not saved and is not restored.
    ''' </summary>
    Private Sub saveParamBeforeEdit()
        isInCall = yesInputRing.Checked
        ' This stores the list index, not the call count: index 0 means 3 calls and index 2 means
        ' 1 call.
        numRepeatCall = valueRepeatRings.SelectedIndex
        passwordSave = valuePassword.Text
        ' Only element 0 is used, holding the minutes value.
        transSecsMints(0) = CInt(valueTransMints.Value)
        saveNumTeleph1 = telForPult1.Text
        saveNumTeleph2 = telForPult2.Text
        saveIsTeleph1ForPult = isVetta50GSM.Checked
        uSSDSave = uSSD.Text

    End Sub

    Private Sub returnSaveParam()
        ' The checkbox is restored before the password because its CheckedChanged handler clears
        ' the password fields when unchecked. Restoring the password afterwards keeps that clear
        ' from wiping it.
        yesInputRing.Checked = isInCall
        valueRepeatRings.SelectedIndex = numRepeatCall
        valuePassword.Text = passwordSave
        valueTransMints.Value = transSecsMints(0)
        uSSD.Text = uSSDSave
        telForPult1.Text = saveNumTeleph1
        telForPult2.Text = saveNumTeleph2
        isVetta50GSM.Checked = saveIsTeleph1ForPult

    End Sub

    Private Sub CheckSetInputRing()
        If yesInputRing.Checked Then
            valuePassword.Enabled = True
            valueRepeatPasswd.Enabled = True
            ' The click counters restart each time password entry is enabled.
            numClickOnPsswd = 1
            num2ClickOnPsswd = 1
        Else
            valuePassword.Enabled = False
            valueRepeatPasswd.Enabled = False
            valuePassword.Text = ""
            valueRepeatPasswd.Text = ""
        End If
    End Sub

    Private Sub yesInputRing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yesInputRing.CheckedChanged
        ' не разрешается звонок запретить пароль
        CheckSetInputRing()
    End Sub

    ''' <summary>
    ''' Keys.Space is 32, the same code as the space character.
    ''' </summary>
    Private Sub valuePassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles valueRepeatPasswd.KeyPress, valuePassword.KeyPress
        ' запрещение вводить пробелы
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Space Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub valuePassword_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles valuePassword.MouseClick
        ' установка курсора при щелчке
        valuePassword.SelectionStart = valuePassword.Text.Length
        numClickOnPsswd = numClickOnPsswd + 1
    End Sub
    Private Sub valueRepeatPasswd_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles valueRepeatPasswd.MouseClick
        ' установка курсора при щелчке
        valueRepeatPasswd.SelectionStart = valueRepeatPasswd.Text.Length
        num2ClickOnPsswd = num2ClickOnPsswd + 1
    End Sub

    ''' <summary>
    ''' The list is about one item tall (height 35, item height 31). The selection is tied to the
    ''' top visible row so that scrolling changes the chosen value.
    ''' </summary>
    Private Sub valueRepeatRings_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles valueRepeatRings.MouseCaptureChanged
        ' ошибка combobox исправляет ошибку при прокрутки
        valueRepeatRings.SelectedIndex = valueRepeatRings.TopIndex
    End Sub

    Private Sub isVetta50GSM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isVetta50GSM.CheckedChanged
        ' можно передавать ведущему пульту события 
        If isVetta50GSM.Checked Then
            telForPult1.Enabled = True
            telForPult2.Enabled = True
            valueTransMints.Enabled = True
        Else
            telForPult1.Enabled = False
            telForPult2.Enabled = False
            valueTransMints.Enabled = False
        End If
    End Sub

End Class
