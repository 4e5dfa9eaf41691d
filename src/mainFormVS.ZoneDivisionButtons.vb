' Button and grid handlers of the main form for editing devices, divisions and zones, and for the
' per-zone extended-parameter and key dialogs. Each edit button saves the current row into a
' shared rec array, locks the other tables through EnabledOtherTableBtn and starts cell editing;
' the matching OK or cancel handler compares against or restores from that array. CalcTypeZone
' turns the selected zone's type text into lastSelectTypeZone and sets which zone buttons are
' enabled, and btnKeysZone_Click relies on that value. The extended-parameter handler chooses one
' of three dialogs by type, fills it through dataIO_DB and writes back only when endBttnPrsExtForm
' reads 2 after the modal dialog closes. New devices start as a grid row from
' CreateRowForNewDevOrDouble, and CreateNewDeviceTelCalls later inserts them from the grid's last
' row.
Option Strict Off
Option Explicit On
Imports JRO
Imports System.Data.OleDb
Imports System

Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    ' кнопка настройка расширенных свойств зоны
    Private Sub btnExtraZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtraZone.Click
        ' Loads the selected zone's extended settings into a dialog chosen by zone type, shows it
        ' modally, and writes the settings back to the database only if the dialog ends with
        ' endBttnPrsExtForm = 2.
        Dim extFZone As extParamAlarmZon
        Dim numCodeZone As UInteger
        Dim nNumRow As Integer = 0
        Dim reader As OleDbDataReader
        Dim enCountNotifExtr As Boolean = False
        Dim nOutState As UShort, nAlloutState As UShort, nWorkStateRele As UShort, sFieldsOut As UShort
        Dim sSMS As String = ""
        Dim sTypeZone As String
        Dim sExtrZone As String = ""
        Dim sSqlQ As String = ""
        Dim nTmZone As Integer = 0

        ' открываем форму расширенных парметров зоны + защиты тел.
        extFZone = New extParamAlarmZon

        ' This needs at least one selected row. Only rows 0 to 5 are accepted because the row
        ' index is also used below as the bit position of this zone in the relay masks.
        nNumRow = tableZones.SelectedRows(0).Index
        If nNumRow < 0 Or nNumRow > 5 Then
            MsgBox("ВНИМАНИЕ!  Номер строки в таблице зоны определен не верно ! ", MsgBoxStyle.Critical, ("Внимание!"))
            Exit Sub
        End If

        ' загружаем параметры зоны из текст. филдов
        sTypeZone = tableZones.Rows(nNumRow).Cells(2).Value

        sExtrZone = sTypeZone
        ' The branch is chosen by the first three characters of the trimmed type text. For
        ' example, a type text starting with "Охр" goes to the security-zone case, and texts
        ' matching none of the three cases do nothing.
        sExtrZone = Mid(Trim(sExtrZone), 1, 3)

        ' Column 0 holds the zone code, which is the database key for every read and write below.
        numCodeZone = tableZones.Rows(nNumRow).Cells(0).Value


        Select Case sExtrZone
            Case "Охр" ' охранные зоны
                ' определяем кол-во круглосуточных в этом разделе
                Dim numDivs As Integer = 0
                ' Column 5 holds the division number, or "-" when the zone has none. A number n
                ' refers to row n-1 of tableDivisions, so division 3 uses the code in
                ' tableDivisions row 2, column 0.
                If tableZones(5, tableZones.CurrentRow.Index).Value <> "-" Then
                    numDivs = tableZones(5, tableZones.CurrentRow.Index).Value

                    sSqlQ = "SELECT count(Зоны.Т_Круглосуточно) FROM Зоны WHERE Зоны.КодРаздела=" & tableDivisions(0, numDivs - 1).Value

                    ' COUNT of a column counts only the non-null values of that column among the
                    ' division's zones. If more than one is found, the round-the-clock panel is
                    ' disabled in the dialog.
                    reader = dataIO_DB.MakeQuery(sSqlQ)
                    nTmZone = 0
                    If reader.Read Then
                        nTmZone = reader.GetInt32(0)
                        If nTmZone > 1 Then extFZone.panelForEnabledT24h.Enabled = False
                    End If
                    reader.Close()
                End If

                Dim selectedBoxParames As Boolean()
                ' The returned flags are read by position 0 to 6. When it returns Nothing, the
                ' checkboxes keep the dialog's own defaults and the consistency check is skipped.
                selectedBoxParames = dataIO_DB.GetAddParamsZoneAlarm(CInt(numCodeZone))
                If selectedBoxParames IsNot Nothing Then
                    extFZone.licenseDelayInOut.Checked = selectedBoxParames(0) 'Задержка на вход и выход
                    extFZone.openDoor.Checked = selectedBoxParames(1) ' задержка 0 зона открытия
                    ' Flag 1 drives two checkboxes as opposites. On save only pauseOnExit is read
                    ' back, inverted into slot 1.
                    extFZone.pauseOnExit.Checked = Not selectedBoxParames(1) ' пауза при выходе
                    extFZone.alarmButton.Checked = selectedBoxParames(2) ' кнопка тревоги
                    extFZone.lowAlarm.Checked = selectedBoxParames(3) ' зона скрытой тревоги
                    extFZone.controlTailOff.Checked = selectedBoxParames(4) 'блокировка при обрыве
                    extFZone.autoset.Checked = selectedBoxParames(5) ' автовзятие
                    extFZone.chb24hour.Checked = selectedBoxParames(6) 'постоянно под охраной

                    ' Of flags 0, 2 and 5 at most one may be set, and flags 4 and 6 may not both
                    ' be set. For example, flags 0 and 5 both true give a count of 2 and show the
                    ' warning. The handler itself only warns and changes nothing here.
                    Dim nNumParamStateCheked As Integer = 0
                    Dim arrNumStatusBox As Integer()
                    arrNumStatusBox = {0, 2, 5}
                    For nPar As Integer = 0 To 2
                        If selectedBoxParames(arrNumStatusBox(nPar)) = True Then nNumParamStateCheked = nNumParamStateCheked + 1
                    Next
                    If nNumParamStateCheked > 1 Or (selectedBoxParames(4) And selectedBoxParames(6)) = True Then
                        MsgBox("ВНИМАНИЕ!  Конфигурация по 'тактикам' (для охранной зоны) противоречива! Восстановлены заводские настройки, см. руководство. ", MsgBoxStyle.Critical, ("Внимание!"))
                    End If

                End If

                ' устанавливаем в форму поля из текст. полей
                EnableAlarmZoneOptions(extFZone, sTypeZone)

                ' переносим данные по релейным выходам за пределами репл. таблицы
                nOutState = 0
                nAlloutState = 0
                nWorkStateRele = 0
                sFieldsOut = 0
                ' The SMS text and the four relay masks are used after this call, so it returns
                ' them through its arguments.
                dataIO_DB.GetAddParamsZone(numCodeZone, sSMS, nOutState, nAlloutState, nWorkStateRele, sFieldsOut)

                ' Each mask holds one bit per zone row. With nNumRow = 2 and mask 4, 4 And (1<<2)
                ' = 4, shifted right by 2 gives 1, so the box is checked; with mask 3 the result
                ' is 0.
                extFZone.chbRele1.Checked = ((nOutState And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZone.chbRele2.Checked = ((nAlloutState And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZone.chbRele3.Checked = ((nWorkStateRele And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZone.chbRele4.Checked = ((sFieldsOut And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZone.valueSMS.Text = sSMS
                ' The current row index is stored in the shared field before the dialog opens, so
                ' it is set while the dialog runs.
                numZoneForExtrPar = tableZones.CurrentRow.Index

                ' открываем форму
                extFZone.ShowDialog()

                ' Any other result leaves the database untouched, and the values edited in the
                ' dialog are discarded.
                If endBttnPrsExtForm = 2 Then
                    ' The zone grid is reloaded for the current device while keeping the current
                    ' row, before the confirmed values are written.
                    selectZones(False, tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value, tableZones.CurrentRow.Index)

                    ' This flag tells the code after the Select that extended parameters were
                    ' saved, so the displayed parameter text is refreshed.
                    enCountNotifExtr = True

                    ' переменные полей из чекбоксов
                    ReDim selectedBoxParames(6)
                    ' The seven slots use the same order that was used when loading, so
                    ' UpdateAddParmsZoneAlarm receives them in the layout GetAddParamsZoneAlarm
                    ' returned.
                    selectedBoxParames(0) = extFZone.licenseDelayInOut.Checked
                    selectedBoxParames(1) = Not (extFZone.pauseOnExit.Checked)
                    selectedBoxParames(2) = extFZone.alarmButton.Checked
                    selectedBoxParames(3) = extFZone.lowAlarm.Checked
                    selectedBoxParames(4) = extFZone.controlTailOff.Checked
                    selectedBoxParames(5) = extFZone.autoset.Checked
                    selectedBoxParames(6) = extFZone.chb24hour.Checked

                    dataIO_DB.UpdateAddParmsZoneAlarm(numCodeZone, selectedBoxParames)

                    ' сохраняем в БД
                    sSMS = extFZone.valueSMS.Text
                    ' In this branch the SMS is written by a direct SQL update, and single quotes
                    ' are doubled so text containing ' is stored intact. The relay checkboxes are
                    ' not passed to any save call in this case.
                    sSqlQ = "update Зоны Set Зоны.SMS = '" & Replace(sSMS, "'", "''") & "'  where Зоны.КодЗоны = " & tableZones(0, tableZones.CurrentRow.Index).Value
                    reader = dataIO_DB.MakeQuery(sSqlQ)
                    reader.Close()
                    ' Column 7 shows the SMS, so the grid is updated to match the new value
                    ' without another reload.
                    tableZones(7, tableZones.CurrentRow.Index).Value = sSMS
                End If

            Case "Пож" 'пожарные зоны
                ' The fire-zone case uses its own dialog and keeps numberNotifVerific only to
                ' write it back unchanged.
                Dim extFZoneFire As New extParmFireZon
                Dim numberNotifVerific As Integer = 0
                Dim enAutoset As Boolean = False
                Dim enCheckNotifOpt As Boolean = False
                Dim isWorkExtr As Boolean = False
                Dim cntFireZVerification As Integer = 0

                ' из основной таблицы зон - грузим польз.парам
                If dataIO_DB.GetAddParamsZoneFire(CInt(numCodeZone), numberNotifVerific, enCheckNotifOpt, enAutoset, isWorkExtr) = 0 Then
                    extFZoneFire.chbAutoset.Checked = enAutoset
                    extFZoneFire.chb24hour.Checked = enCheckNotifOpt
                    extFZoneFire.tailBigJobPower.Checked = isWorkExtr
                End If

                ' проверяем наличие завязавших на этой пожзоне подтверждматорах
                cntFireZVerification = dataIO_DB.GetPollFireZoneVerif(tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value)

                ' влияющ. на автовзятие подтв. нет - разрешаем меняьт автовзятие, иной случай - запрещаем
                If cntFireZVerification > 0 Then ' подтв. использ.в авт. яв.
                    ' If verifiers exist, autoset is forced off and locked. The warning appears
                    ' only when the stored value had autoset on, and saving then writes it as off.
                    If enAutoset = True Then
                        MsgBox("ВНИМАНИЕ!  Конфигурация по 'тактикам' (для пожарной зоны) противоречива! Восстановлены заводские настройки, см. руководство. ", MsgBoxStyle.Critical, ("Внимание!"))
                    End If
                    extFZoneFire.chbAutoset.Checked = False
                    extFZoneFire.chbAutoset.Enabled = False
                    extFZoneFire.lbChbAutoset.Enabled = False
                Else ' в авт-ии подтвер. не участвует - разрешаем
                    extFZoneFire.chbAutoset.Enabled = True
                    extFZoneFire.lbChbAutoset.Enabled = True
                End If

                ' переносим данные по релейным выходам за пределами репл. таблицы
                nOutState = 0
                ' sFieldsOut is not reset here; it still holds its default 0 because only one Case
                ' runs per click.
                nAlloutState = 0
                nWorkStateRele = 0
                dataIO_DB.GetAddParamsZone(numCodeZone, sSMS, nOutState, nAlloutState, nWorkStateRele, sFieldsOut)

                extFZoneFire.chbRele1.Checked = ((nOutState And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneFire.chbRele2.Checked = ((nAlloutState And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneFire.chbRele3.Checked = ((nWorkStateRele And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneFire.chbRele4.Checked = ((sFieldsOut And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneFire.valueSMS.Text = sSMS

                ' определяем кол-во круглосуточных в этом разделе
                Dim numDivs As Integer = 0
                ' This is the same round-the-clock count as in the security case. Here it disables
                ' only the fire dialog's chb24hour checkbox.
                If tableZones(5, tableZones.CurrentRow.Index).Value <> "-" Then
                    numDivs = tableZones(5, tableZones.CurrentRow.Index).Value

                    sSqlQ = "SELECT count(Зоны.Т_Круглосуточно) FROM Зоны WHERE Зоны.КодРаздела=" & tableDivisions(0, numDivs - 1).Value

                    reader = dataIO_DB.MakeQuery(sSqlQ)
                    nTmZone = 0
                    If reader.Read Then
                        nTmZone = reader.GetInt32(0)
                        If nTmZone > 1 Then extFZoneFire.chb24hour.Enabled = False
                    End If
                    reader.Close()
                End If

                extFZoneFire.ShowDialog()

                ' Only a result of 2 counts as confirmation, matching the other two cases.
                If endBttnPrsExtForm = 2 Then
                    enCountNotifExtr = True

                    enAutoset = extFZoneFire.chbAutoset.Checked
                    enCheckNotifOpt = extFZoneFire.chb24hour.Checked
                    isWorkExtr = extFZoneFire.tailBigJobPower.Checked
                    ' numberNotifVerific is passed back exactly as loaded, converted to text.
                    dataIO_DB.UpdateAddParmsZoneFire(numCodeZone, enAutoset, enCheckNotifOpt, isWorkExtr, CStr(numberNotifVerific))

                    ' сохраняем в БД
                    sSMS = extFZoneFire.valueSMS.Text
                    ' Unlike the security case, the fire case saves the SMS together with the four
                    ' relay checkbox states through saveSmsReleInZone.
                    saveSmsReleInZone(numCodeZone, sSMS, extFZoneFire.chbRele1.Checked, extFZoneFire.chbRele2.Checked, extFZoneFire.chbRele3.Checked, extFZoneFire.chbRele4.Checked)
                    tableZones(7, tableZones.CurrentRow.Index).Value = sSMS
                End If

            Case "Тех" 'технологические зоны
                ' The technological-zone case follows the same load, show and save sequence with
                ' three flags of its own.
                Dim extFZoneTech As New extParmTechnZon

                Dim nChb24Hour As Boolean = False
                Dim nChbFailVTS As Boolean = False
                Dim nChbFixActiv As Boolean = False

                ' из основной таблицы зон - грузим польз.парам
                Dim rc As Integer = dataIO_DB.GetAddParamsZoneTech(numCodeZone, nChb24Hour, nChbFailVTS, nChbFixActiv)

                ' rc = 0 means the flags were read. Otherwise the dialog keeps its defaults.
                If rc = 0 Then
                    extFZoneTech.chb24hour.Checked = nChb24Hour
                    extFZoneTech.chbFailVTS.Checked = nChbFailVTS
                    extFZoneTech.fixActiv.Checked = nChbFixActiv
                End If

                ' переносим данные по релейным выходам за пределами репл. таблицы
                nOutState = 0
                ' sFieldsOut keeps its default 0 here, as in the fire case.
                nAlloutState = 0
                nWorkStateRele = 0
                dataIO_DB.GetAddParamsZone(numCodeZone, sSMS, nOutState, nAlloutState, nWorkStateRele, sFieldsOut)

                extFZoneTech.chbRele1.Checked = ((nOutState And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneTech.chbRele2.Checked = ((nAlloutState And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneTech.chbRele3.Checked = ((nWorkStateRele And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneTech.chbRele4.Checked = ((sFieldsOut And (1 << (nNumRow))) >> nNumRow) <> 0
                extFZoneTech.valueSMS.Text = sSMS

                ' определяем кол-во круглосуточных в этом разделе
                Dim numDivs As Integer = 0
                ' If more than one zone is counted for the division, chb24hour is disabled in this
                ' dialog.
                If tableZones(5, tableZones.CurrentRow.Index).Value <> "-" Then
                    numDivs = tableZones(5, tableZones.CurrentRow.Index).Value

                    sSqlQ = "SELECT count(Зоны.Т_Круглосуточно) FROM Зоны WHERE Зоны.КодРаздела=" & tableDivisions(0, numDivs - 1).Value

                    reader = dataIO_DB.MakeQuery(sSqlQ)
                    nTmZone = 0
                    If reader.Read Then
                        nTmZone = reader.GetInt32(0)
                        If nTmZone > 1 Then extFZoneTech.chb24hour.Enabled = False
                    End If
                    reader.Close()
                End If

                extFZoneTech.ShowDialog()

                If endBttnPrsExtForm = 2 Then
                    enCountNotifExtr = True

                    nChb24Hour = extFZoneTech.chb24hour.Checked
                    nChbFailVTS = extFZoneTech.chbFailVTS.Checked
                    nChbFixActiv = extFZoneTech.fixActiv.Checked
                    ' The three flags are written back in the same order in which
                    ' GetAddParamsZoneTech returned them.
                    dataIO_DB.UpdateAddParmsZoneTech(numCodeZone, nChb24Hour, nChbFailVTS, nChbFixActiv)

                    ' сохраняем в БД
                    sSMS = extFZoneTech.valueSMS.Text
                    ' The SMS and relay states are saved together, as in the fire case.
                    saveSmsReleInZone(numCodeZone, sSMS, extFZoneTech.chbRele1.Checked, extFZoneTech.chbRele2.Checked, extFZoneTech.chbRele3.Checked, extFZoneTech.chbRele4.Checked)
                    tableZones(7, tableZones.CurrentRow.Index).Value = sSMS
                End If
        End Select

        ' Column 4 is visible only when addresses and modules are shown. The row's parameter text
        ' is rebuilt from its current type and code, and only after a dialog was confirmed.
        If tableZones.Columns(4).Visible = True Then ' показываем адр. и модули
            If sExtrZone <> "Неи" And enCountNotifExtr = True Then ' сохранили расширенные парам.
                OutAddValuesInFieldParamtrs(nNumRow, tableZones.Rows(nNumRow).Cells(2).Value, tableZones.Rows(nNumRow).Cells(0).Value)
            End If
        End If
    End Sub

    ' обработка кнопки - ключи для модуля
    Private Sub btnKeysZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeysZone.Click
        ' Opens the key list for the current zone. Only the two security zone kinds get a key
        ' list; every other kind returns before the form is created.
        Dim numCodeZone As Integer
        Dim keysTable As String(,)

        ' CalcTypeZone runs first so lastSelectTypeZone reflects the current row and not an older
        ' selection.
        CalcTypeZone()

        If lastSelectTypeZone = typeZoneNotDefine Then Exit Sub

        numCodeZone = CInt(tableZones(0, tableZones.CurrentRow.Index).Value)
        ' The zone code is stored in the shared codeZonePublic before the keys form is shown.
        codeZonePublic = numCodeZone

        Select Case lastSelectTypeZone
            ' The two security kinds load keys with different query texts, sSelAlarmKeysZone and
            ' sSelKeysZone, for the same zone code.
            Case alarmZone
                keysTable = dataIO_DB.GetAllKeysZone(sSelAlarmKeysZone, numCodeZone)
            Case alarmPAZone
                keysTable = dataIO_DB.GetAllKeysZone(sSelKeysZone, numCodeZone)
            Case Else
                Exit Sub
        End Select
        ' A new keys form is created on every click, so each dialog starts with an empty key grid.
        childKeys = New Keys
        ' если выбрана зона точки доступа
        If tableZones(2, 0).Value = "Охранная - Точка доступа" Then
            ' The key-type group is shown only when the first zone row is the access-point zone
            ' and that row is the current one.
            If tableZones.CurrentRow.Index = 0 Then
                childKeys.grpTypeKey.Visible = True
            End If
        End If


        Dim nIndexRow As Integer = 0
        Dim nCntRowKeys As Integer
        Dim nNumCtrlKey As Integer = 0
        Dim nNumInZone As Integer = 0

        If keysTable IsNot Nothing Then
            ' keysTable keeps fields in its first dimension and rows in its second, so UBound over
            ' dimension 2 gives the last row.
            For nIndexRow = 0 To UBound(keysTable, 2) Step 1
                childKeys.keysZone.Rows.Add()
                childKeys.keysZone.Item(0, nIndexRow).Value = keysTable(0, nIndexRow)
                childKeys.keysZone.Item(2, nIndexRow).Value = keysTable(2, nIndexRow)
                childKeys.keysZone.Item(3, nIndexRow).Value = keysTable(3, nIndexRow)
                ' Field 4 equal to 0 marks a control key; any other value is shown as an
                ' access-point key. Each kind is numbered on its own in column 1, so kinds 0, 1, 0
                ' are numbered 1, 1, 2.
                If keysTable(4, nIndexRow) = 0 Then ' управления
                    childKeys.keysZone.Item(4, nIndexRow).Value = "Управления"
                    nNumCtrlKey = nNumCtrlKey + 1
                    childKeys.keysZone.Item(1, nIndexRow).Value = nNumCtrlKey
                Else ' защиты
                    childKeys.keysZone.Item(4, nIndexRow).Value = "Точка Доступа"

                    nNumInZone = nNumInZone + 1
                    childKeys.keysZone.Item(1, nIndexRow).Value = nNumInZone
                End If

                childKeys.keysZone.Item(5, nIndexRow).Value = keysTable(5, nIndexRow)
                childKeys.keysZone.Item(6, nIndexRow).Value = keysTable(6, nIndexRow)
            Next
        End If

        ' отображаем форму с ключами
        childKeys.codeDev = CInt(tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value)
        ' The dialog is modal, so the reloads below run only after it closes.
        childKeys.ShowDialog()


        ' после выхода из формы и изменений в ней - обновляем таблицу зон
        selectDivisions(False, tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value) ' и ключи разделов
        ' After both grids are reloaded, column 6 of the current zone is rebuilt from the key
        ' form's grid.
        selectZones(False, tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value, tableZones.CurrentRow.Index)

        ' Column 2 of every key row is joined with a trailing comma, giving for example "12,15,".
        ' An empty key grid shows "-".
        nCntRowKeys = childKeys.keysZone.RowCount
        Dim sAllKeys As String = ""
        Dim nKeyIndex As Integer = 0
        If nCntRowKeys = 0 Then
            tableZones(6, tableZones.CurrentRow.Index).Value = "-"
        Else
            For nKeyIndex = 0 To nCntRowKeys - 1 Step 1
                sAllKeys = sAllKeys & (childKeys.keysZone(2, nKeyIndex).Value & ",")
            Next
            tableZones(6, tableZones.CurrentRow.Index).Value = sAllKeys
        End If
    End Sub

    ' сохраняем значения редактируемой строки прибр. таблиц приб.
    Private Sub SaveParamsDevice()
        ' Copies columns 2 to 5 of the current device row into recTablDevices_ slots 0 to 3,
        ' keeping the values from before editing. It does nothing when the grid has no rows.
        If tableAllDevices.RowCount > 0 Then
            recTablDevices_(0) = tableAllDevices(2, tableAllDevices.CurrentRow.Index).Value
            recTablDevices_(1) = tableAllDevices(3, tableAllDevices.CurrentRow.Index).Value
            recTablDevices_(2) = tableAllDevices(4, tableAllDevices.CurrentRow.Index).Value
            recTablDevices_(3) = tableAllDevices(5, tableAllDevices.CurrentRow.Index).Value
        End If
    End Sub

    ' кнопка изменения текущего устройства
    Private Sub btnChgDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChgDevice.Click
        ' Starts editing of the current device row. With no rows it returns before any button
        ' state changes.
        If tableAllDevices.RowCount < 1 Then Exit Sub
        isExitEditRowD = True
        btnCancelDev.Enabled = True
        btnOkDevice.Enabled = True
        btnChgDevice.Enabled = False

        newDevice.Enabled = False
        btnDelDevice.Enabled = False

        ' запрещаем нажатие на 2ую таблицу
        isPressNew = False
        EnabledOtherTableBtn(tablDevice, False)

        ' сохраняем в загрузочной таблице - старое значение строки
        SaveParamsDevice()

        ' The whole grid is unlocked first and then columns 1 and 2 are locked again, so only
        ' columns 3 and up can change.
        tableAllDevices.ReadOnly = False
        tableAllDevices.Columns(1).ReadOnly = True
        tableAllDevices.Columns(2).ReadOnly = True

        tableAllDevices.CurrentCell = tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index)
        tableAllDevices.BeginEdit(True)
    End Sub

    ' вспомогательная ф., создающая новый прибор
    Private Function CreateNewDeviceTelCalls() As Integer
        ' Turns the grid's last row, the one added by CreateRowForNewDevOrDouble, into database
        ' records. It returns the new device code or 0.
        Dim typeNewDevice As Integer
        Dim currNewNumDevice As Integer = 0
        Dim nameNewdevice As String
        Dim revision As Integer = 0
        Dim nObjectNumber As Integer
        Dim numAPI_XP As String
        Dim commentNewDevice As String, commentNewDevice2 As String

        ' Column 1 holds the serial number placed there by MinNumForDevice when the row was
        ' created.
        nObjectNumber = CInt(tableAllDevices(1, tableAllDevices.Rows.Count - 1).Value)


        nameNewdevice = tableAllDevices(2, tableAllDevices.Rows.Count - 1).Value
        ' An empty type cell gives type code 10 with an empty name. Otherwise the text is
        ' converted to a numeric type code.
        If nameNewdevice Is Nothing Then
            nameNewdevice = ""
            typeNewDevice = 10
        Else
            typeNewDevice = CInt(dataIO_DB.ConvTypeDeviceTextToDig(nameNewdevice, revision))
        End If

        numAPI_XP = tableAllDevices(3, tableAllDevices.Rows.Count - 1).Value
        ' Columns 3 to 5 default to "00", "" and "" when empty. The digits of column 4 are passed
        ' again separately through GetOnlyDigitInStr.
        If numAPI_XP Is Nothing Then numAPI_XP = "00"

        commentNewDevice = tableAllDevices(4, tableAllDevices.Rows.Count - 1).Value ' Telefon
        If commentNewDevice Is Nothing Then commentNewDevice = ""

        commentNewDevice2 = tableAllDevices(5, tableAllDevices.Rows.Count - 1).Value
        If commentNewDevice2 Is Nothing Then commentNewDevice2 = ""


        ' добавляем запись в табл. приборов
        currNewNumDevice = CInt(dataIO_DB.InsertNewDeviceToDB1(CUInt(nObjectNumber), typeNewDevice, numAPI_XP, commentNewDevice, dataIO_DB.GetOnlyDigitInStr(commentNewDevice), commentNewDevice2))
        ' The returned code is written into column 0 so later handlers can identify the row.
        ' Phone, division and zone records are created only when the code is not 0.
        tableAllDevices(0, tableAllDevices.Rows.Count - 1).Value = currNewNumDevice
        If currNewNumDevice <> 0 Then
            ' добавляем такую-же запись в табл. теленомеров для прибора
            dataIO_DB.InsertNewTelCalls(CUInt(currNewNumDevice), isDouble)

            ' добавляем такую-же запись в табл. разделов для прибора
            dataIO_DB.InsertNewDivisions(CUInt(currNewNumDevice))

            ' добавляем такую-же запись в табл.зон для прибора.
            dataIO_DB.InsertNewZones(CUInt(currNewNumDevice))
        End If
        ' A result of 0 means the device insert returned no code and no dependent records were
        ' created.
        Return currNewNumDevice
    End Function


    ' кнопка редактирования / добавления раздела
    Private Sub btnNewChgDivsn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewChgDivsn.Click
        ' Starts editing of the current division row. Columns 1 to 4 are saved into recTablDivis
        ' slots 0 to 3 for the OK and cancel handlers.
        isExitEditRowS = True
        btnCancelDivsn.Enabled = True
        btnOkDivsn.Enabled = True
        btnNewChgDivsn.Enabled = False
        btnDelDivsn.Enabled = False
        ' запрещаем всю 1-ую таблицу
        EnabledOtherTableBtn(tablDivision, False)

        ' сохраняем в загрузочной таблице - старое значение строки
        recTablDivis(0) = tableDivisions(1, tableDivisions.CurrentRow.Index).Value
        recTablDivis(1) = tableDivisions(2, tableDivisions.CurrentRow.Index).Value
        recTablDivis(2) = tableDivisions(3, tableDivisions.CurrentRow.Index).Value
        recTablDivis(3) = tableDivisions(4, tableDivisions.CurrentRow.Index).Value

        ' numEditRowDivins fixes which row OK and cancel act on, even if the current row changes
        ' during editing.
        numEditRowDivins = tableDivisions.CurrentRow.Index
        tableDivisions.ReadOnly = False
        ' Mono хранит ReadOnly столбцов, заданный дизайнером при таблице "только чтение" (.NET его не сохраняет)
        For Each colDiv As DataGridViewColumn In tableDivisions.Columns
            colDiv.ReadOnly = False
        Next
        ' Only columns 2 and 3, type and name, stay editable.
        tableDivisions.Columns(1).ReadOnly = True
        tableDivisions.Columns(4).ReadOnly = True
        tableDivisions.CurrentCell = tableDivisions.Item(2, tableDivisions.CurrentRow.Index)
        tableDivisions.BeginEdit(True)
    End Sub

    ' кнопка сохранения раздела
    Private Sub btnOkDivsn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOkDivsn.MouseDown
        ' textSplit holds the single-quote character, which CheckDateSimAndLen receives with the
        ' length limit maxLenStr.
        Dim textSplit() As String = {Chr(39)}
        Dim typeDivis As String
        Dim nameDivis As String

        ' A disabled edit button is what marks an edit in progress. Without one, the click does
        ' nothing.
        If btnNewChgDivsn.Enabled = False Then
            typeDivis = tableDivisions(2, numEditRowDivins).Value
            nameDivis = tableDivisions(3, numEditRowDivins).Value
            ' If the name fails the check, the handler returns with editing still active and
            ' nothing saved.
            If Not CheckDateSimAndLen(nameDivis, "Наименование", textSplit, maxLenStr) Then Exit Sub

            ' тип или наименование изменились - записываем в БД (код типа = индекс в typesDivision)
            If (recTablDivis(1) <> typeDivis) Or (recTablDivis(2) <> nameDivis) Then
                ' The type code is the position of the type text in typesDivision. A text not in
                ' that array gives -1, which CUInt rejects with an overflow.
                dataIO_DB.UpdateDivisToDB(CUInt(tableDivisions(0, numEditRowDivins).Value), CUInt(Array.IndexOf(typesDivision, typeDivis)), nameDivis)
            End If

            ' The buttons and the read-only state are restored whether or not anything was
            ' written.
            btnCancelDivsn.Enabled = False
            btnOkDivsn.Enabled = False
            btnNewChgDivsn.Enabled = True
            btnDelDivsn.Enabled = True
            tableDivisions.ReadOnly = True
            EnabledOtherTableBtn(tablDivision, True)
            isExitEditRowS = False 'разрешаем переход на новую запись
            ' списки разделов у зон зависят от типов разделов - перечитываем
            updAftrChngDivOrZone(False, tableAllDevices.SelectedRows.Item(0).Cells(0).Value, numEditRowDivins, tableZones.CurrentRow.Index)
        End If
    End Sub

    ' кнопка отмены изменений раздела
    Private Sub btnCancelDivsn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancelDivsn.MouseDown
        ' Cancel writes the saved type and name back into the edited row's cells. Nothing is sent
        ' to the database.
        If Not btnNewChgDivsn.Enabled Then
            btnCancelDivsn.Enabled = False
            btnOkDivsn.Enabled = False
            btnNewChgDivsn.Enabled = True
            btnDelDivsn.Enabled = True
            tableDivisions(2, numEditRowDivins).Value = recTablDivis(1)
            tableDivisions(3, numEditRowDivins).Value = recTablDivis(2)
            tableDivisions.ReadOnly = True
            EnabledOtherTableBtn(tablDivision, True)
            isExitEditRowS = False
        End If
    End Sub

    ' список номеров разделов для зоны
    Private Function GetListNumDivForZone(ByVal typeZone As UInteger) As String()
        ' Builds the division choices for a zone. The first entry is always "-" for no division,
        ' followed by the device's matching division numbers.
        Dim codeDev As UInteger = 0
        Dim sqlSelect As String
        Dim arrNumDivs As UInteger()
        Dim nNumDiv As Integer
        Dim arrNumDivs1 As String() = New String(0) {}

        ' A zone type equal to typeDivAndZone(4) gets only "-".
        If typeZone = typeDivAndZone(4) Then
            arrNumDivs1(0) = "-"
            Return arrNumDivs1
        End If

        ' The device code comes from the selected device row, or from the first row if none is
        ' selected. With no device rows the program shows a message and ends.
        If tableAllDevices.SelectedRows.Count > 0 Then
            codeDev = tableAllDevices.SelectedRows(0).Cells(0).Value
        Else
            If tableAllDevices.RowCount > 0 Then ' isPressNew - проверка исключает появление окна, если таблица приб.пустая
                codeDev = tableAllDevices.Rows(0).Cells(0).Value
            Else
                MsgBox(" Не могу получить номера разделов для зон, зависимую от таблицы Приборы! Выходим из программы!", MsgBoxStyle.Exclamation)
                End
            End If
        End If

        ' запрос - сначала по последовательности в список добавляем номера разделов, соответствующих зоне
        If typeZone = 0 Or typeZone = 1 Then ' охран,пож.зоны 
            ' в охранный раздел могут встраиваться пожарные зоны
            sqlSelect = "Select Разделы.ПорядковыйНомер FROM Разделы where (Разделы.КодПрибора = " & codeDev & " ) and ((Разделы.ТипРаздела = " & 0 & " ) or (Разделы.ТипРаздела = " & 1 & "))"
        Else
            sqlSelect = "Select Разделы.ПорядковыйНомер FROM Разделы where (Разделы.КодПрибора = " & codeDev & " ) and (Разделы.ТипРаздела = " & typeZone & " ) "
        End If

        ' For zone types 0 and 1 the query accepts divisions of type 0 or 1. Every other type
        ' accepts only divisions of the same type.
        arrNumDivs = dataIO_DB.GetNumbersDivForZone(sqlSelect)

        arrNumDivs1(0) = "-"

        If arrNumDivs IsNot Nothing Then
            For nNumDiv = 0 To arrNumDivs.Length - 1
                ' Each pass grows the array by one, so divisions 1 and 3 give {"-", "1", "3"}.
                ReDim Preserve arrNumDivs1(arrNumDivs1.Length)
                arrNumDivs1(nNumDiv + 1) = arrNumDivs(nNumDiv)
            Next
        End If
        Return arrNumDivs1
    End Function

    ' кнопка правки/ редактирования зоны
    Private Sub btnNewChgZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewChgZone.Click
        ' Starts editing of the current zone row. Its type, number, division and SMS are saved
        ' into recTabZones, and the type and division cells are filled with choice lists.
        Dim listNums As String()
        Dim sNumDivAndZone As Integer = 4 ' запрос с разделами и зонами
        Dim listVarTypesZones As String()

        listNums = Nothing ' пустой 
        listVarTypesZones = New String(0) {}
        isExitEditRowZ = True

        btnCancelZone.Enabled = True
        btnOkZone.Enabled = True
        btnNewChgZone.Enabled = False
        btnExtraZone.Enabled = False
        btnKeysZone.Enabled = False

        ' запрещаем всю 1-ую таблицу
        EnabledOtherTableBtn(tablZones, False)

        ' сохраняем в загрузочной таблице - старое значение строки
        recTabZones(0) = tableZones(2, tableZones.CurrentRow.Index).Value ' сохраняем тип зоны
        recTabZones(1) = tableZones(3, tableZones.CurrentRow.Index).Value ' сохраняем номер зоны
        recTabZones(2) = tableZones(5, tableZones.CurrentRow.Index).Value ' сохраняем номер раздела
        recTabZones(3) = tableZones(7, tableZones.CurrentRow.Index).Value ' сохраняем смс -сообщение

        ' A "-" division is saved as "0" so it can be compared as a number.
        If Trim(recTabZones(2)) = "-" Then recTabZones(2) = "0"

        ' The type from before editing is kept in previousValueTypeZone for other handlers.
        previousValueTypeZone = recTabZones(0)
        ' загрузка в списки номеров разделов для этой зоны + тип зоны в комбобоксы
        If recTabZones(0) = "Охранная - Точка доступа" Then ' охранная точка доступа
            ' An access-point zone can only stay an access point. Every other zone may choose
            ' types 0, 2, 3 or 4, which excludes the access-point type.
            listVarTypesZones(0) = typesZone(1)
        Else
            listVarTypesZones = New String(3) {}
            listVarTypesZones(0) = typesZone(0)
            listVarTypesZones(1) = typesZone(2)
            listVarTypesZones(2) = typesZone(3)
            listVarTypesZones(3) = typesZone(4)
        End If
        listNums = GetListNumDivForZone(dataIO_DB.ConvTypeZoneTextToDig(recTabZones(0)))

        tableZones.ReadOnly = False
        ' Mono хранит ReadOnly столбцов, заданный дизайнером при таблице "только чтение" (.NET его не сохраняет)
        For Each colZone As DataGridViewColumn In tableZones.Columns
            colZone.ReadOnly = False
        Next
        tableZones.Columns(1).ReadOnly = True

        ' With checkPointAccess set, row 0's type is locked. Columns 1, 4 and 6 are always locked.
        If checkPointAccess = True And tableZones.CurrentRow.Index = 0 Then
            tableZones.Columns(2).ReadOnly = True
        Else
            tableZones.Columns(2).ReadOnly = False
        End If
        tableZones.Columns(4).ReadOnly = True
        tableZones.Columns(6).ReadOnly = True

        ' The lists built above become the choices in the current row's division and type cells.
        ListNumDivsZone(tableZones.CurrentRow.Index, listNums)
        CreateListTypesZone(tableZones.CurrentRow.Index, listVarTypesZones)

        tableZones.CurrentCell = tableZones.Item(2, tableZones.CurrentRow.Index)
        tableZones.BeginEdit(True)
    End Sub

    ' вставляем в табл. приборов новый прибор - или во вторую строчку - чтобы был другой номер для прибора
    Private Sub CreateRowForNewDevOrDouble(ByVal typeDevice As String, ByVal nameDevice As String, ByVal numTelDevice As String, ByVal commDevice As String)

        ' An empty grid is first sized to two rows plus one pixel so the new row can be shown.
        If tableAllDevices.RowCount = 0 Then
            tableAllDevices.Height = (tableAllDevices.RowTemplate.Height * 2) + 1
        End If

        ' создаем новую строку в таблице (делаем добавление полей новой строки - потому что есть ошибка в datagrid - см.интернет)
        tableAllDevices.Rows.Add()
        ' The serial number comes from MinNumForDevice, which receives all existing serial numbers
        ' in ascending order.
        tableAllDevices(1, tableAllDevices.Rows.Count - 1).Value = dataIO_DB.MinNumForDevice("SELECT Приборы.ПорядковыйНомер FROM Приборы ORDER BY Приборы.ПорядковыйНомер").ToString
        tableAllDevices(2, tableAllDevices.Rows.Count - 1).Value = typeDevice
        tableAllDevices(3, tableAllDevices.Rows.Count - 1).Value = nameDevice
        tableAllDevices(4, tableAllDevices.Rows.Count - 1).Value = numTelDevice ' Telefon
        tableAllDevices(5, tableAllDevices.Rows.Count - 1).Value = commDevice
    End Sub

    ' кнопка создания нового прибора
    Private Sub newDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newDevice.Click

        ' Adds a blank device row and starts editing it. The row reaches the database only through
        ' CreateNewDeviceTelCalls.
        isExitEditRowD = False ' признак того, что редактировали строку прибора
        ВыборТактикиToolStripMenuItem.Enabled = False

        btnCancelDev.Enabled = True
        btnOkDevice.Enabled = True
        btnChgDevice.Enabled = False
        newDevice.Enabled = False
        btnDelDevice.Enabled = False

        ' запрещаем все остальные таб.кнопки (кроме табл. приборов)
        EnabledOtherTableBtn(tablDevice, False)
        isPressNew = True

        ' проверяем на нулевую выбранную строку - для записи в само начало таблы
        If tableAllDevices.RowCount = 0 Then ' нет строк
            ' With no rows, nTDevSelect is set to -1.
            nTDevSelect = -1 ' проверка разрешает создать пустую таблицу
        End If

        ' The new row starts with a fixed device type, name "0" and single spaces in the phone and
        ' comment columns.
        CreateRowForNewDevOrDouble("MIRAVIO - ДОМ GSM", "0", " ", " ")

        tableAllDevices.ReadOnly = False
        tableAllDevices.Columns(1).ReadOnly = True

        ' Editing starts in column 2 of the new, last row.
        tableAllDevices.CurrentCell = tableAllDevices.Item(2, tableAllDevices.Rows.Count - 1)
        isExitEditRowD = True
        tableAllDevices.BeginEdit(True)

        КонтрольТемпературыToolStripMenuItem1.Enabled = True
    End Sub

    ' вычисление типа для выбранной зоны
    Private Sub CalcTypeZone()
        ' Sets lastSelectTypeZone and the key and extra-parameter buttons from the current zone
        ' row's type text.
        Dim sTypeZone As String = ""
        ' With no current row, both buttons are disabled and the type becomes typeZoneNotDefine.
        ' Mono: выделение переходит на строку после CurrentCellChanged, поэтому берётся текущая строка
        If tableZones.CurrentRow Is Nothing Then ' нет строк для кол-ва строк выборки = 0
            btnKeysZone.Enabled = False
            btnExtraZone.Enabled = False
            lastSelectTypeZone = typeZoneNotDefine
            Exit Sub
        End If

        sTypeZone = tableZones.Rows(tableZones.CurrentRow.Index).Cells(2).Value
        ' The extra-parameter button starts enabled and is disabled again for type 4 and for
        ' unknown texts.
        btnExtraZone.Enabled = True

        Select Case sTypeZone ' по типу зоны
            Case typesZone(4)
                btnKeysZone.Enabled = False
                btnExtraZone.Enabled = False
                lastSelectTypeZone = notUseZone
            ' Only types 0 and 1, the two security kinds, enable the key button.
            Case typesZone(0)
                btnKeysZone.Enabled = True
                lastSelectTypeZone = alarmZone
            Case typesZone(1)
                btnKeysZone.Enabled = True
                lastSelectTypeZone = alarmPAZone
            Case typesZone(2)
                btnKeysZone.Enabled = False
                lastSelectTypeZone = fireZone
            Case typesZone(3)
                btnKeysZone.Enabled = False
                lastSelectTypeZone = techZone
            Case Else
                btnKeysZone.Enabled = False
                btnExtraZone.Enabled = False
                lastSelectTypeZone = typeZoneNotDefine
        End Select
    End Sub

    ' сменили строку тип зоны в табл. зон
    Private Sub tableZones_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tableZones.CurrentCellChanged
        ' Runs on every current-cell change, so the buttons and lastSelectTypeZone follow the
        ' current row.
        CalcTypeZone()
    End Sub

    ' обработка ф-ций кнопки нажатей в табл. приборов
    Private Sub tableAllDevices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tableAllDevices.KeyDown
        ' While a new device row is being added, Up and PageUp put the current cell back on column
        ' 1 of the last row, keeping focus on the new row.
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.PageUp Then
            If isPressNew = True Then
                tableAllDevices.CurrentCell = tableAllDevices.Item(1, tableAllDevices.Rows.Count - 1)
            End If
        End If
    End Sub

    ' обработка ф-ций кнопки нажатей в табл. приборов
    Private Sub tableAllDevices_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tableAllDevices.KeyUp
        ' The same reset runs on key release as on key press.
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.PageUp Then
            If isPressNew = True Then
                tableAllDevices.CurrentCell = tableAllDevices.Item(1, tableAllDevices.Rows.Count - 1)
            End If
        End If
    End Sub

    ' кнопка удаления раздела
    Private Sub btnDelDivsn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelDivsn.Click
        ' Deleting a division keeps its row. The record becomes type code 4 with a blank name,
        ' after its zones are unlinked.
        Dim numCodeDivs As Integer = 0
        Dim reqBox As Microsoft.VisualBasic.MsgBoxResult
        Dim emptyName As String

        reqBox = MsgBox("ВНИМАНИЕ!  При удалении раздела, его параметры будут удалены из базы и восстановить их будет невозможно!     Продолжить удаление раздела?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Внимание!")
        ' Cancel leaves everything unchanged.
        If reqBox = MsgBoxResult.Cancel Then Exit Sub

        numCodeDivs = tableDivisions(0, tableDivisions.CurrentRow.Index).Value
        emptyName = " "

        ' освобождаем зоны, связанные с этим разделом
        dataIO_DB.DelRelationDivAndZones(CUInt(numCodeDivs))

        ' перезагружаем все зоны
        selectZones(False, tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value, 0) ' отображаем заново таблицу зон

        CalcTypeZone()

        ' Type code 4 with name " " is written to the database. The grid cells are then set to the
        ' unused type text, a blank name and "-".
        dataIO_DB.UpdateDivisToDB(CUInt(numCodeDivs), 4UI, emptyName)

        ' обновляем таблицу разделов
        tableDivisions(2, tableDivisions.CurrentRow.Index).Value = "Неиспользуемый"
        tableDivisions(3, tableDivisions.CurrentRow.Index).Value = " "
        tableDivisions(4, tableDivisions.CurrentRow.Index).Value = "-"

    End Sub
End Class
