''' <summary>
''' The form opens locked. Change snapshots the values and unlocks them, Ok checks the values and
''' locks again, Cancel restores the snapshot, and Default snapshots and then zeroes.
''' PrjConstants.endBttnPrsExtForm records the last button: 0 Change, 1 Cancel, 2 Ok, 3 Default.
''' </summary>
Public Class CtrlTemp
    'Переменная для хрения коорлинат выделения резины на панельках трекОбаров
    Dim limsCtrlTmpr(1, 2) As Integer
    '==============================================================================
    'Переменная чтобы в обработчиках трекОбаров, разделять крайности для изменения холостого диапазона (рывков маленького диапазона в режиме Deadband)
    Dim focusMin As Boolean = False
    '==============================================================================
    'Переменная для вернутных значений (true - есть зона, false - зона отсутствует, (false - зона с ошибкой))
    Dim arrIsThermosensor() As Boolean = {True, True, True}
    '==============================================================================
    'Переменная для вернутных значений (true - есть участие, false - нет)(изначально true)
    Dim isThermostabltn = True
    '==============================================================================
    'Переменная для вернутных Охлаждение/Нагрев(-1)/Нагрев/Охлаждение(1)/Отсутсвие(0) для Зоны 1...Зоны 3 (true - охлаждение, false - нагрев)
    Dim arrPeggingZone() As Integer = {-1, -1, -1}
    '==============================================================================
    'Переменная для значений limТемпературы (Minимально и максимальное), 0-6 (0-1 - для зоны1; 2-3 - для зоны 2; 4-5 - для зоны 3; 6 - для выстаивания параметра)
    Dim arrLimTemp() As Object = {0, 0, 0, 0, 0, 0, 0}
    '==============================================================================
    Public isTemprUp As Boolean = True
    ' The toggle's state as saveParamtrs found it, for Cancel. The toggle handlers write isTemprUp only.
    Dim isTemprUpSaved As Boolean = True
#Region " Блок - переменных контроля температуры для формы [CtrlTemp]"
    '----------------------------------------------------------------------------
    Private Const minTemp As Integer = -55
    ''' <summary>
    ''' These limits must match Minimum and Maximum on all seven TrackBars in the designer. A value
    ''' outside a bar's range throws when assigned to Value.
    ''' </summary>
    Private Const maxTemp As Integer = 99
#End Region
    '----------------------------------------------------------------------------
    Private Sub CtrlTemp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Код 111 - ни одна кнопка ещё не нажата (как в ExtParamOnDevice_Load): главная форма сохраняет только по коду 2
        PrjConstants.endBttnPrsExtForm = 111

        'Устанавливаем состояния кнопкам + в основном изначальное "выключеное" состояние всей формы (на клиентском месте)
        defaultState()

    End Sub
    '-------------------------------------------------------------------------------
    Private Sub isThermostabilisation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Включаем/выключаем управление зоной температурной стабилизации
        If isThermostabilisation.Checked Then
            plChoiceHeatingCooling1.Enabled = True
            gbPeggingZoneTemprCtrl.Enabled = True
        Else
            plChoiceHeatingCooling1.Enabled = False
            gbPeggingZoneTemprCtrl.Enabled = False
        End If
    End Sub
    '-------------------------------------------------------------------
    Private Sub trbrZoneThermostabilization_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZoneThermostabilization.ValueChanged
        ' Writing the text raises changeTrackBarOnChgLimMTempr, which sets this slider to the
        ' value it already has. TrackBar raises ValueChanged only on a real change, so the round
        ' trip ends there.
        thermostabilizationValue1.Text = tbZoneThermostabilization.Value
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub tbZone1TmprCtrlMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZone1TmprCtrlMin.ValueChanged
        focusMin = True
        ' The pair is made consistent before the box is written. If the partner slider moves, its
        ' own handler runs inside this call and updates its box first.
        limTemp_ValueChanged()
        limMinTemp1.Text = tbZone1TmprCtrlMin.Value
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub tbZone1TmprCtrlMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZone1TmprCtrlMax.ValueChanged
        focusMin = False
        limTemp_ValueChanged()
        limMaxTemp1.Text = tbZone1TmprCtrlMax.Value
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub isThermosensor1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isThermosensor1.CheckedChanged
        'Включаем/выключаем зону контроля температуры 1

        If isThermosensor1.Checked Then
            plForZoneTCtrl1.Enabled = True
        Else
            plForZoneTCtrl1.Enabled = False
        End If

    End Sub
    '----------------------------------------------------------------------------
    Private Sub isThermosensor2_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isThermosensor2.CheckedChanged
        'Включаем/выключаем зону контроля температуры 2
        If isThermosensor2.Checked Then
            plForZoneTCtrl2.Enabled = True
        Else
            plForZoneTCtrl2.Enabled = False
        End If
   
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub isThermosensor3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isThermosensor3.CheckedChanged
        'Включаем/выключаем зону контроля температуры 3
        If isThermosensor3.Checked Then
            limMinTemp3.Enabled = True
            limMaxTemp3.Enabled = True
            tbZone3TmprCtrlMin.Enabled = True
            tbZone3TmprCtrlMax.Enabled = True

        Else
            limMinTemp3.Enabled = False
            limMaxTemp3.Enabled = False
            tbZone3TmprCtrlMin.Enabled = False
            tbZone3TmprCtrlMax.Enabled = False
  
        End If

    End Sub
    '-----------------------------------------------------------------------------
    Private Sub tbZone2TmprCtrlMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZone2TmprCtrlMin.ValueChanged
        limTemp_ValueChanged()
        limMinTemp2.Text = tbZone2TmprCtrlMin.Value
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub tbZone2TmprCtrlMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZone2TmprCtrlMax.ValueChanged
        limTemp_ValueChanged()
        limMaxTemp2.Text = tbZone2TmprCtrlMax.Value
    End Sub
    '---------------------------------------------------------------------------------
    Private Sub tbZone3TmprCtrlMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZone3TmprCtrlMin.ValueChanged
        limTemp_ValueChanged()
        limMinTemp3.Text = tbZone3TmprCtrlMin.Value
    End Sub
    '---------------------------------------------------------------------------------
    Private Sub tbZone3TmprCtrlMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZone3TmprCtrlMax.ValueChanged
        limTemp_ValueChanged()
        limMaxTemp3.Text = tbZone3TmprCtrlMax.Value
    End Sub
    '---------------------------------------------------------------------------------
    Private Sub ligthTermSensor()

    End Sub
    '==============================================================================================================
    '-------------------------------------------------------------------------------
    Private Sub isThermostabilisation_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isThermostabilisation.CheckedChanged
        'Включаем/выключаем управление зоной температурной стабилизации (и изменение значений)

        If isThermostabilisation.Checked Then
            plChoiceHeatingCooling1.Enabled = True
            gbPeggingZoneTemprCtrl.Enabled = True
            ' Enabling stabilization always selects zone 1, because Default leaves no radio button
            ' checked.
            rbPeggingZone1.Checked = True
        Else
            plChoiceHeatingCooling1.Enabled = False
            gbPeggingZoneTemprCtrl.Enabled = False
        End If
        

    End Sub
    '-------------------------------------------------------------------------------
    'Очистка при изменении селекта (радиобаттона) зоны питания
    Private Sub rbPeggingZone1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPeggingZone1.Click

    End Sub
    '--------------------------------------------------------------------------------
    Private Sub rbPeggingZone2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPeggingZone2.Click

    End Sub
    '------------------------------------------------------------------------------------
    Private Sub rbPeggingZone3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPeggingZone3.Click

    End Sub
    '-------------------------------------------------------------------------------
    Private Sub temprUp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles temprUp1.Click
        'Обработчик кноки для изменения видов зоны термостаблизации

        temprUp1.Visible = False
        temprDown1.Visible = True

        ' Both buttons sit at the same position (88,6), so hiding one and showing the other makes
        ' a single toggle. Moving focus to the shown button lets the keyboard keep toggling.
        temprDown1.Focus()

        ' False means the down button is showing. saveParamtrs reads the same state from
        ' temprUp1.Visible.
        isTemprUp = False

    End Sub
    '------------------------------------------------------------------------------------
    Private Sub temprDown1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles temprDown1.Click
        'Обработчик кноки для изменения видов зоны термостаблизации

        temprDown1.Visible = False
        temprUp1.Visible = True

        temprUp1.Focus()

        isTemprUp = True

    End Sub
    '------------------------------------------------------------------------------------
    Private Sub limTemp_ValueChanged()
        'Проверка чтобы пределы не оверлапились в режиме "DeadBand"

        If tbZone1TmprCtrlMin.Value > tbZone1TmprCtrlMax.Value Then
            ' The focused slider wins and pushes its partner. When a value arrives from code, such
            ' as a text box, Cancel or Default, neither slider is focused, so the max is always
            ' raised to the min. For example, if min becomes 20 while max is 10, max becomes 20.
            If tbZone1TmprCtrlMax.Focused Then
                tbZone1TmprCtrlMin.Value = tbZone1TmprCtrlMax.Value
            Else
                tbZone1TmprCtrlMax.Value = tbZone1TmprCtrlMin.Value
            End If
        End If

        If tbZone2TmprCtrlMin.Value > tbZone2TmprCtrlMax.Value Then
            If tbZone2TmprCtrlMax.Focused Then
                tbZone2TmprCtrlMin.Value = tbZone2TmprCtrlMax.Value
            Else
                tbZone2TmprCtrlMax.Value = tbZone2TmprCtrlMin.Value
            End If
        End If

        If tbZone3TmprCtrlMin.Value > tbZone3TmprCtrlMax.Value Then
            If tbZone3TmprCtrlMax.Focused Then
                tbZone3TmprCtrlMin.Value = tbZone3TmprCtrlMax.Value
            Else
                tbZone3TmprCtrlMax.Value = tbZone3TmprCtrlMin.Value
            End If
        End If

    End Sub
    '------------------------------------------------------------------------------------
    Private Function checkValueOnMinus(ByVal inValue As String) As Boolean
        'Проверяем, введено ли только отрицательное значение

        If Trim(inValue) = "-" Then
            Return True
        Else
            Return False
        End If

    End Function
    '-------------------------------------------------------------------------------------
    Private Function checkValueTempr(ByVal inValue As String) As Integer
        'Проверяем принятое значение на корректность введения

        Dim checkValue As Integer = 0
        Try
            checkValue = inValue
        Catch ex As Exception
            MsgBox("Внимание! Не верный формат числа. Числа допускаются целые. Допустимы отрицательные значения.", MsgBoxStyle.OkOnly, "")
            ' 55555 lies outside the range, so callers can tell a parse failure apart from a
            ' clamped value. Every caller maps it to 0. An empty or non-numeric string lands here.
            Return 55555
        End Try

        'Проверяем на не превышение диапазона
        If checkValue > maxTemp Then
            MsgBox("Внимание! Максимальное значение температуры = " & maxTemp.ToString & " градусов Цельсия!", MsgBoxStyle.OkOnly, "")

            Return maxTemp
        ElseIf checkValue < minTemp Then
            MsgBox("Внимание! Минимальное значение температуры = " & minTemp.ToString & " градусов Цельсия!", MsgBoxStyle.OkOnly, "")
            Return minTemp
        Else
            Return checkValue
        End If

    End Function
    '---------------------------------------------------------------------------------------------
    'btnOk - "Применить" (изменнение даных)
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Dim arrStr(2, 1) As String
        Dim returnCheck As Integer = 0
        'Массив для проверки пределов температур при изменении, и установки (возвращения) в трекбары
        Dim arrTemp(2, 1) As Integer

        '======================================================================
        'Включаем/Выключаем что нужно при применении изменений
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
        gbZonaTemprCtrl.Enabled = False
        gbrZoneThermostabilization.Enabled = False

        '=======================================================================
        'Проверка значений пределов на вводимый формат
        '=======================================================================
        arrStr(0, 0) = limMinTemp1.Text
        arrStr(0, 1) = limMaxTemp1.Text
        arrStr(1, 0) = limMinTemp2.Text
        arrStr(1, 1) = limMaxTemp2.Text
        arrStr(2, 0) = limMinTemp3.Text
        arrStr(2, 1) = limMaxTemp3.Text

        'Проверяем все принятые значения пределов
        For returnCheck = 0 To 2

            For j As Integer = 0 To 1
                arrTemp(returnCheck, j) = checkValueTempr(arrStr(returnCheck, j))
                ' A failed parse falls back to 0. Writing the result back to the box moves the
                ' matching slider through changeTrackBarOnChgLimMTempr.
                If arrTemp(returnCheck, j) = 55555 Then arrTemp(returnCheck, j) = 0
            Next

            Select Case returnCheck
                Case 0
                    ' Each box gets the checked number, already clamped into minTemp..maxTemp.
                    limMinTemp1.Text = arrTemp(returnCheck, 0)
                    limMaxTemp1.Text = arrTemp(returnCheck, 1)

                Case 1
                    limMinTemp2.Text = arrTemp(returnCheck, 0)
                    limMaxTemp2.Text = arrTemp(returnCheck, 1)
                Case 2
                    limMinTemp3.Text = arrTemp(returnCheck, 0)
                    limMaxTemp3.Text = arrTemp(returnCheck, 1)
            End Select

        Next

        'Проверяем значение термостаблизации
        returnCheck = checkValueTempr(thermostabilizationValue1.Text)
        ' Only a parse failure resets the stabilization box.
        If returnCheck = 55555 Then
            thermostabilizationValue1.Text = 0
        End If
        '========================================================================
        'Возвращаем значение при завершении работы формы
        PrjConstants.endBttnPrsExtForm = 2

    End Sub
    '------------------------------------------------------------------------------------
    'btnChange - "Изменить (добвить))" (разрешить ввод в расширеные поля)
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click

        '=========================================================================
        'Определяем какая кнопка была нажата
        PrjConstants.endBttnPrsExtForm = 0

        '==========================================================================
        'Переводим ентерпрайзы в требуемое состояние (дезактивированое)
        'Включаем/Выключаем что нужно при применении изменений
        btnChange.Enabled = False
        ' Editing is unlocked only between Change and Ok or Cancel.
        btnOk.Enabled = True
        btnCancel.Enabled = True

        gbZonaTemprCtrl.Enabled = True
        gbrZoneThermostabilization.Enabled = True

        '=========================================================================
        'Сохраняем текущие значения на формы (textBox'ы), для дальнейшего возвращения при нажатии "Отменить"
        saveParamtrs()

    End Sub
    '----------------------------------------------------------------------
    Private Sub changeTrackBarOnChgLimMTempr(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles limMaxTemp3.TextChanged, limMaxTemp2.TextChanged, _
        limMaxTemp1.TextChanged, limMinTemp3.TextChanged, limMinTemp2.TextChanged, limMinTemp1.TextChanged, thermostabilizationValue1.TextChanged

        'Изменяем положение слайдера при вводе температурного порога в текстовом поле соответствующем ему.
        'Изменение значения температуры для зоны рассмотриваем и изменяем после выхода с поля текста

        Dim temp As Integer = 0

        ' A lone "-" or an empty box is a number still being typed. Converting it would fail and show
        ' the format message on the first keystroke; Ok checks the box as it is then.
        If checkValueOnMinus(sender.Text) Or Trim(sender.Text) = "" Then
            Exit Sub
        End If

        'Корректируем для того, чтобы всегда был рабочий шаблон
        temp = checkValueTempr(sender.Text)
        If temp = 55555 Then temp = 0 'Если ошибка ввода - приводим в 0

        '======================================================================
        'Проверяем на не превышение диапазона
        If temp < minTemp Then
            temp = minTemp
            MsgBox("Внимание! Пороги температуры в пределах: от " & minTemp & " до " & maxTemp, MsgBoxStyle.Information)
        ElseIf temp > maxTemp Then
            temp = maxTemp
            MsgBox("Внимание! Пороги температуры в пределах: от " & minTemp & " до " & maxTemp, MsgBoxStyle.Information)
        End If
        '======================================================================

        Try
            ' Dispatch is by the control's Name string. If a text box is renamed in the designer,
            ' its case here must be renamed too, or its slider silently stops following it.
            Select Case sender.Name
                Case "limMinTemp1"
                    tbZone1TmprCtrlMin.Value = temp
                Case "limMaxTemp1"
                    tbZone1TmprCtrlMax.Value = temp
                Case "limMinTemp2"
                    tbZone2TmprCtrlMin.Value = temp
                Case "limMaxTemp2"
                    tbZone2TmprCtrlMax.Value = temp
                Case "limMinTemp3"
                    tbZone3TmprCtrlMin.Value = temp
                Case "limMaxTemp3"
                    tbZone3TmprCtrlMax.Value = temp
                Case "thermostabilizationValue1"
                    tbZoneThermostabilization.Value = temp
                    ' The box is rewritten with the normalized number, so "150" shows as "99". Any
                    ' further TextChanged pass then finds the slider already at temp.
                    thermostabilizationValue1.Text = temp.ToString
            End Select
        Catch ex As Exception
            ' This catches a slider rejecting the value.
            MsgBox("Внимание! Значения температуры должны быть в пределах: от " & minTemp & " до " & maxTemp & " !", MsgBoxStyle.Information)
        End Try

    End Sub
    '------------------------------------------------------------------------------
    Private Sub defaultState()
        'Устанавливаем состояния кнопкам + в основном изначальное "выключеное" состояние всей формы (на клиентском месте)

        '======================================================================
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False

        gbZonaTemprCtrl.Enabled = False
        gbrZoneThermostabilization.Enabled = False
        '======================================================================

    End Sub
    '------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Обработчик отменяет изменение парметров + выключает режим их исмения
        '===========================================================================
        'Переводим ентерпрайзы в требуемое состояние (дезактивированое)
        defaultState()

        '===========================================================================
        'Возвращаем сохранёные до нажатия на "Изменить (добавить)" парметры
        ReturnParamtrs()

        '==========================================================================
        'Возвращаем значение при завершении работы формы
        PrjConstants.endBttnPrsExtForm = 1

    End Sub
    '-----------------------------------------------------------------------------
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        'Обработчик приводит все парметры к исходного состояния по умолчанию

        'Сохраняем предыдущие значения
        saveParamtrs()

        '=========================================================================
        'Определяем какая кнопка была нажата
        PrjConstants.endBttnPrsExtForm = 3

        '===========================================================================
        'Переводим ентерпрайзы в требуемое состояние (деактивированое)
        btnChange.Enabled = False
        ' Cancel is offered because saveParamtrs has just taken a snapshot to return to.
        btnCancel.Enabled = True
        btnOk.Enabled = True
        ' The groups stay locked, so the defaults can only be applied or cancelled, not edited.
        gbZonaTemprCtrl.Enabled = False
        gbrZoneThermostabilization.Enabled = False

        '===========================================================================
        'Значения, которые устанавливаем
        tbZone1TmprCtrlMin.Value = 0
        ' Mins must be zeroed before maxes. Nothing is focused here, so if a max were zeroed first
        ' while its min was above zero, limTemp_ValueChanged would raise the max back to the min.
        ' For example, with min 10 and max 30, zeroing the max first would leave it at 10.
        tbZone1TmprCtrlMax.Value = 0
        tbZone2TmprCtrlMin.Value = 0
        tbZone2TmprCtrlMax.Value = 0
        tbZone3TmprCtrlMin.Value = 0
        tbZone3TmprCtrlMax.Value = 0

        tbZoneThermostabilization.Value = 0

        ' Unchecking these raises their CheckedChanged handlers, which disable the matching
        ' sliders.
        isThermosensor1.Checked = False
        isThermosensor2.Checked = False
        isThermosensor3.Checked = False
        rbPeggingZone1.Checked = False
        rbPeggingZone2.Checked = False
        rbPeggingZone3.Checked = False
        isThermostabilisation.Checked = False

        temprUp1.Visible = True
        temprDown1.Visible = False
        isTemprUp = True

    End Sub
    '------------------------------------------------------------------------------
    Private Sub saveParamtrs()
        '======================================================================
        'Сохраняем предыдущие значения
        'Сохраняем изменённые значения, до вызова события "Применить"
        arrIsThermosensor(0) = isThermosensor1.Checked
        arrIsThermosensor(1) = isThermosensor2.Checked
        arrIsThermosensor(2) = isThermosensor3.Checked
        isThermostabltn = isThermostabilisation.Checked
        ' The array holds Integers, so True is stored as -1 and False as 0. In ReturnParamtrs, any
        ' nonzero value converts back to True.
        arrPeggingZone(0) = rbPeggingZone1.Checked
        arrPeggingZone(1) = rbPeggingZone2.Checked
        arrPeggingZone(2) = rbPeggingZone3.Checked
        ' The values are kept as boxed Integers in an Object array and converted back when
        ' assigned to Value.
        arrLimTemp(0) = tbZone1TmprCtrlMin.Value
        arrLimTemp(1) = tbZone1TmprCtrlMax.Value
        arrLimTemp(2) = tbZone2TmprCtrlMin.Value
        arrLimTemp(3) = tbZone2TmprCtrlMax.Value
        arrLimTemp(4) = tbZone3TmprCtrlMin.Value
        arrLimTemp(5) = tbZone3TmprCtrlMax.Value
        arrLimTemp(6) = tbZoneThermostabilization.Value
        '=========================================================================
        'Сохраняем и стадию переключения температуры +/-
        isTemprUp = temprUp1.Visible
        isTemprUpSaved = isTemprUp
    End Sub
    '------------------------------------------------------------------------------
    Private Sub ReturnParamtrs()
        '======================================================================

        'Возвращаем
        isThermosensor1.Checked = arrIsThermosensor(0)
        ' Cancel is enabled only by Change or Default, and both call saveParamtrs first. So these
        ' values always come from a snapshot, never from the field initializers.
        isThermosensor2.Checked = arrIsThermosensor(1)
        isThermosensor3.Checked = arrIsThermosensor(2)
        isThermostabilisation.Checked = isThermostabltn
        rbPeggingZone1.Checked = arrPeggingZone(0)
        rbPeggingZone2.Checked = arrPeggingZone(1)
        rbPeggingZone3.Checked = arrPeggingZone(2)
        ' Each min is restored before its max, so the saved max is always written last. The saved
        ' pair already satisfies min <= max, so any raise made on the way is overwritten.
        tbZone1TmprCtrlMin.Value = arrLimTemp(0)
        tbZone1TmprCtrlMax.Value = arrLimTemp(1)
        tbZone2TmprCtrlMin.Value = arrLimTemp(2)
        tbZone2TmprCtrlMax.Value = arrLimTemp(3)
        tbZone3TmprCtrlMin.Value = arrLimTemp(4)
        tbZone3TmprCtrlMax.Value = arrLimTemp(5)
        tbZoneThermostabilization.Value = arrLimTemp(6)

        '=======================================================================

        'Возвращаем исходное состояние + или -
        isTemprUp = isTemprUpSaved
        temprUp1.Visible = isTemprUp
        ' Both visibilities come from one flag, so exactly one button of the pair is shown.
        temprDown1.Visible = Not (isTemprUp)

    End Sub
    '------------------------------------------------------------------------------
End Class
