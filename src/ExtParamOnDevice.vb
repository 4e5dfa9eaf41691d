' Edits a device's extended settings in a window that stays read-only until the edit or defaults
' button is pressed, then writes the result to the configuration database on apply. Edit and
' defaults first copy every control into the S fields so cancel can put them back. Edit also
' records the door time, double-relay and alternative-logic states that apply compares against.
' The shared endBttnPrsExtForm code tracks the last action: 111 after load, 0 for edit, 1 for
' cancel, 3 for defaults and 2 for apply. Change handlers keep the door time list, point-access
' box, double relay and alternative logic consistent, so setting one control can cascade into
' several others through their handlers.
Imports System.Data.OleDb

Public Class ExtParamOnDevice

    ''' <summary>
    ''' Snapshot fields filled by saveParamBeforeEdit and read back by the cancel handler. The door
    ''' time and the delays hold list indices, not times.
    ''' </summary>
    Dim timeOpenDoor As Integer 'время открытого состояния двери
    Dim pauseSetGuardS As Integer 'задержки на задержку постановки на охрану
    Dim pauseAlarmZoneS As Integer
    Dim pausChkFireZonVerifnS As Integer
    Dim timeReactnZonOnSensorS As Integer
    Dim modePointAccessS As Boolean
    Dim chkExtChainsOpovshlS As Boolean
    Dim ctrlExtRPS_S As Boolean
    Dim chbRele1S As Boolean ' значения реле
    Dim chbRele2S As Boolean
    Dim chbRele3S As Boolean
    Dim chbRele4S As Boolean
    Dim doubleReleS As Boolean
    Dim altLogicReleS As Boolean
    Dim limTemp1S As Integer 'пределы для лимитера
    Dim limTemp2S As Integer

    ''' <summary>
    ''' Set by the door time list's change handler when an index below 3 is picked, so the
    ''' point-access handler keeps that choice instead of forcing index 2. It is cleared for index 3
    ''' and above.
    ''' </summary>
    Dim isPAThroughTimeOpenDoor As Boolean = False ' условие включения ТД автоматом(при выборе времени не равного 0 сразу автоматом включается ТД)
    ''' <summary>
    ''' Same role for the verification period list: true when an index below 3 was picked there, so
    ''' ticking verification keeps it instead of forcing index 2.
    ''' </summary>
    Dim isChkFireZonVerifn As Boolean = False  ' условие включения верификации автоматом(при выборе времени не равного 0 сразу автоматом включается верификация)

    ''' <summary>
    ''' Created in the Load handler. The handlers below that query the database use it, so Load must
    ''' have run first.
    ''' </summary>
    Protected dataIO_DB As workWithDB

    ''' <summary>
    ''' Door time as a number, parsed from the list text when editing or defaults start. Apply
    ''' removes point access only when this is above 0 and the new settings no longer call for point
    ''' access.
    ''' </summary>
    Dim oldVPointAccess As Integer = 0 ' предыдущее значение времени открытого сотояния двери


    ''' <summary>
    ''' Taken when editing starts. Apply rewrites relays 1–3 only when the double-relay box differs
    ''' from this.
    ''' </summary>
    Private oldDoubleRele As Boolean = False ' предыдущее состояние флага "Дубль реле"
    ''' <summary>
    ''' Taken when editing starts. Apply copies the box to isAltLogicRele only when it differs from
    ''' this.
    ''' </summary>
    Private oldAltLogic As Boolean = False ' предыдущее состояние флага "Альтернативная логика"
    Const limTemp1const As Integer = 0
    Const limTemp2const As Integer = 10
    Private childCtrlTempDevice As New CtrlTemp ' объявим форму дочернего окна
    ''' <summary>
    ''' Writes or removes point access for the zone in the first row of tableZones and the device in
    ''' the current row of tableAllDevices. With setPointAccess true it resets the zone's nine
    ''' tactic flags to false, clears its extra parameters, sets Т_КонтрольСнятогоШС, and gives
    ''' relay 3 type 0 with value 1. With false it clears that flag, resets relay 3 to its default
    ''' type only when there is no double relay, and deletes the type-1 keys.
    ''' </summary>
    Private Sub CreatePointAccess(ByVal setPointAccess As Boolean, ByVal isDoubleRele As Boolean) ' создание "точки доступа"
        Dim timeFreeAccessValue As Boolean() = {False, False, False, False, False, False, False, False, False}  'обнулим все такты
        Dim indZone As Integer
        indZone = CInt(mainFormVS.tableZones(0, 0).Value)  ' индекс охранной зоны
        Dim indDev As Integer
        Dim sqlSelect As String
        Dim reader As OleDbDataReader
        indDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)  'индекс текущего прибора

        If setPointAccess Then
            dataIO_DB.SetDefTaktsZone(indZone, timeFreeAccessValue)
            dataIO_DB.UpdateAddParmsZone(indZone, "", 0)
            sqlSelect = "update Зоны SET Зоны.Т_КонтрольСнятогоШС = true WHERE Зоны.КодЗоны = " & indZone
            reader = dataIO_DB.MakeQuery(sqlSelect)
            ' Each reader is closed right after its update, before the next statement is issued.
            reader.Close()
            sqlSelect = "update Приборы SET Приборы.ТипРеле3 = 0, Приборы.Реле3 = 1 WHERE Приборы.КодПрибора = " & indDev
            reader = dataIO_DB.MakeQuery(sqlSelect)
            reader.Close()
        Else
            sqlSelect = "update Зоны SET Зоны.Т_КонтрольСнятогоШС = false WHERE Зоны.КодЗоны = " & indZone
            reader = dataIO_DB.MakeQuery(sqlSelect)
            reader.Close()
            ' With double relay on, relay 3 keeps the layout written by SetReleOnDouble, which the
            ' apply handler runs before this.
            If Not isDoubleRele Then ' выключим реле, если нет "дубль реле"
                sqlSelect = "update Приборы SET Приборы.ТипРеле3 = " & releDefault(2, 0) & ", Приборы.Реле3 = 0 WHERE Приборы.КодПрибора = " & indDev
                reader = dataIO_DB.MakeQuery(sqlSelect)
                reader.Close()
            End If

            ' The subquery makes key removal cover every zone of the device, not only the zone
            ' whose flag was cleared above.
            sqlSelect = "delete * from ключи where (Ключи.ТипКлюча = 1 ) and (Ключи.Кодзоны in (select Зоны.КодЗоны from Зоны where Зоны.КодПрибора = " & indDev & " ) )"
            reader = dataIO_DB.MakeQuery(sqlSelect)
            reader.Close()
        End If

    End Sub

    ''' <summary>
    ''' Code 1 marks cancel. The controls get back the values saved by saveParamBeforeEdit, and the
    ''' panel is locked again.
    ''' </summary>
    Private Sub btnCancelExtraDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelExtraDev.Click
        endBttnPrsExtForm = 1
        btnRele.Enabled = True
        btnChgTelDev.Enabled = True
        btnCancelExtraDev.Enabled = False
        btnOkTelDev.Enabled = False

        ' These assignments can fire the change handlers, which alter other controls. The
        ' point-access box and relay flags are restored after the door time, so they override
        ' whatever those handlers derived from it.
        timeFreeAccess.SelectedIndex = timeOpenDoor

        pauseSetGuard.SelectedIndex = pauseSetGuardS

        pauseAlarmZone.SelectedIndex = pauseAlarmZoneS


        pausChkFireZonVerifn.SelectedIndex = pausChkFireZonVerifnS

        timeReactnZonOnSensor.SelectedIndex = timeReactnZonOnSensorS

        modePointAccess.Checked = modePointAccessS

        chkExtChainsOpovshl.Checked = chkExtChainsOpovshlS

        ctrlExtRPS.Checked = ctrlExtRPS_S

        chbRele1.Checked = chbRele1S
        chbRele2.Checked = chbRele2S
        chbRele3.Checked = chbRele3S
        doubleRele.Checked = doubleReleS
        altLogicRele.Checked = altLogicReleS

        panelCtrlEnabled.Enabled = False

    End Sub
    ''' <summary>
    ''' Code 3 tells apply to reset all four relays and the zone flag. The snapshot is taken before
    ''' the defaults are loaded, so cancel returns to the values shown before them.
    ''' </summary>
    Private Sub btnDefaultExtraDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultExtraDev.Click
        endBttnPrsExtForm = 3
        ' Without the edit button pressed first, Apply compares the door time with the one shown here
        If btnChgTelDev.Enabled Then oldVPointAccess = CInt(timeFreeAccess.Text)
        btnChgTelDev.Enabled = False
        btnCancelExtraDev.Enabled = True
        btnOkTelDev.Enabled = True
        saveParamBeforeEdit()  ' сохраним параметры

        ' Index 3 on the door time list also unticks point access through its change handler, so
        ' the explicit False below changes nothing further.
        timeFreeAccess.SelectedIndex = 3
        pauseSetGuard.SelectedIndex = 0
        pauseAlarmZone.SelectedIndex = 1
        pausChkFireZonVerifn.SelectedIndex = 3
        timeReactnZonOnSensor.SelectedIndex = 1
        modePointAccess.Checked = False
        chkExtChainsOpovshl.Checked = False
        ctrlExtRPS.Checked = False
        doubleRele.Checked = False
        altLogicRele.Checked = False
        chbRele1.Checked = False
        chbRele2.Checked = False
        chbRele3.Checked = False

        panelCtrlEnabled.Enabled = True

    End Sub

    ''' <summary>
    ''' Picks a four-row relay table of {type, value} pairs by the first three characters of
    ''' typeZone, stores it in configDateDevice.sectionPK.RELAY, and writes rows 0–2 to the device
    ''' as ТипРеле1–3 and Реле1–3. Row 3 stays only in RELAY. For example, a "Пож" zone with double
    ''' relay gets relays 1 and 2 as type 1 with value &amp;H1FF, and relay 3 as type 10 with value
    ''' 0.
    ''' </summary>
    Private Sub SetReleOnDouble(ByVal doubleRele As Boolean, ByVal typeZone As String)  ' установка реле в значения по умолчанию  при включении функции "дубль реле"
        Dim idDev As Integer
        idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
        ' The tables are built anew on each call, so the array handed to RELAY is never one shared
        ' with an earlier call.
        Dim releForDoubleSec As UInt32(,) = {{0UI, &H1FF}, {0UI, &H1FF}, {0UI, &H1FF}, {&HE, 0UI}}
        Dim releForDoubleFire As UInt32(,) = {{1UI, &H1FF}, {1UI, &H1FF}, {10UI, 0UI}, {&HE, 0UI}}
        Dim releForDoubleTech As UInt32(,) = {{&HD, &H1FF}, {&HD, &H1FF}, {&HD, &H1FF}, {&HE, 0UI}}
        Dim releForNotDouble As UInt32(,) = {{1UI, 0UI}, {0UI, 0UI}, {10UI, 0UI}, {&HE, 0UI}}
        Dim sqlQuery As String = ""
        If doubleRele Then
            ' A prefix other than these three leaves RELAY as it was, and the update below still
            ' writes that earlier content.
            Select Case Mid(typeZone, 1, 3)
                Case "Охр"
                    configDateDevice.sectionPK.RELAY = releForDoubleSec
                Case "Пож"
                    configDateDevice.sectionPK.RELAY = releForDoubleFire
                Case "Тех"
                    configDateDevice.sectionPK.RELAY = releForDoubleTech
            End Select
        Else
            configDateDevice.sectionPK.RELAY = releForNotDouble
        End If

        sqlQuery = "update Приборы set ТипРеле1= " & configDateDevice.sectionPK.RELAY(0, 0) & ", Реле1= " & configDateDevice.sectionPK.RELAY(0, 1) & ", " & _
                                                              "ТипРеле2= " & configDateDevice.sectionPK.RELAY(1, 0) & ", Реле2= " & configDateDevice.sectionPK.RELAY(1, 1) & ", " & _
                                                              "ТипРеле3= " & configDateDevice.sectionPK.RELAY(2, 0) & ", Реле3= " & configDateDevice.sectionPK.RELAY(2, 1) & _
                                                              " where КодПРИБОРА=" & idDev
        dataIO_DB.MakeNonReaderQuery_ChkErr(sqlQuery)
    End Sub


    ''' <summary>
    ''' Applies the edit. The default reset, the double-relay layout and point access are written in
    ''' that order, so each later step overwrites relay values set by an earlier one. The
    ''' alternative-logic and double flags are stored last.
    ''' </summary>
    Private Sub btnOkTelDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkTelDev.Click
        Dim idDev As Integer
        Dim idDevChgRel As Integer
        Dim sqlString As String = ""
        idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)

        ' After defaults, every relay gets its default type with value 0. Т_КонтрольСнятогоШС is
        ' cleared for the zone taken from row 0 of tableZones.
        If endBttnPrsExtForm = 3 Then ' Значения по умолчанию
            sqlString = "update Приборы set ТипРеле1= " & releDefault(0, 0) & ", Реле1= 0, " &
                                                              "ТипРеле2= " & releDefault(1, 0) & ", Реле2= 0, " &
                                                              "ТипРеле3= " & releDefault(2, 0) & ", Реле3= 0, " &
                                                              "ТипРеле4= " & releDefault(3, 0) & ", Реле4= 0 where КодПРИБОРА=" & idDev
            dataIO_DB.MakeNonReaderQuery_ChkErr(sqlString)
            idDevChgRel = CInt(mainFormVS.tableZones(0, 0).Value)
            sqlString = "update Зоны SET Зоны.Т_КонтрольСнятогоШС = false WHERE Зоны.КодЗоны = " & idDevChgRel
            Dim reader As OleDbDataReader = dataIO_DB.MakeQuery(sqlString)
            reader.Close()

        End If

        endBttnPrsExtForm = 2

        btnRele.Enabled = True
        btnChgTelDev.Enabled = True
        btnCancelExtraDev.Enabled = False
        btnOkTelDev.Enabled = False

        panelCtrlEnabled.Enabled = False

        ' реакция на включение функции "дубль реле"
        If oldDoubleRele <> doubleRele.Checked Then 'состояние изменилось
            ' Turning double relay on uses the zone type of the current tableZones row. Turning it
            ' off ignores the type and always takes the not-double table.
            If doubleRele.Checked Then
                ' установка реле прибора в значения по установкам "дубль"
                SetReleOnDouble(True, CStr(mainFormVS.tableZones(2, mainFormVS.tableZones.CurrentRow.Index).Value))
            Else
                ' установка реле прибора в значения по умолчанию
                SetReleOnDouble(False, CStr(0))
            End If
        End If


        ' A non-zero door time counts as point access even with the box unticked. Point access is
        ' removed only when the time was above 0 when editing or the defaults started; otherwise
        ' nothing is written for it.
        If modePointAccess.Checked Or timeFreeAccess.Text <> "0" Then ' есть "точка доступа"
            CreatePointAccess(True, doubleRele.Checked) ' создадим (переустановим) "точку доступа"
            checkPointAccess = True
        ElseIf oldVPointAccess > 0 Then ' есть ТД в устройстве (оставшаяся после редактирования)
            CreatePointAccess(False, doubleRele.Checked) ' удалим "точку доступа"
            checkPointAccess = False
        End If

        If oldAltLogic <> altLogicRele.Checked Then ' состояние "Альтернативная логика" изменилось
            isAltLogicRele = altLogicRele.Checked ' сохраним новое состояние глобальной переменной "Альтернативная логика"

        End If

        ' Availability of alternative logic is recomputed from the database after the writes
        ' above. And evaluates both operands, so both queries always run.
        idDevChgRel = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
        If dataIO_DB.IsFreeRele2_3ForAltLogic(idDevChgRel) And dataIO_DB.IsSecurityLoop(idDevChgRel) Then
            altLogicRele.Enabled = True
        Else
            altLogicRele.Enabled = False
        End If

        ' The Boolean values are concatenated into the SQL as the text True or False.
        sqlString = "update Приборы set Приборы.AlternLogicRele= " & altLogicRele.Checked & ", Приборы.DOUBLE= " & doubleRele.Checked & " where КодПРИБОРА=" & idDev
        dataIO_DB.MakeNonReaderQuery_ChkErr(sqlString)

    End Sub

    ''' <summary>
    ''' Starts editing. For a "Пожарная" zone in the current row whose Т_Автовзятие is set, the
    ''' verification box and period stay locked. The door time, double-relay and alternative-logic
    ''' states are recorded before anything else changes, because apply compares against them.
    ''' </summary>
    Private Sub btnChgTelDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChgTelDev.Click

        Dim sqlString As String = ""
        Dim autoSetup As Boolean = False

        modeChkFireZonVerifn.Enabled = True
        pausChkFireZonVerifn.Enabled = True
        If mainFormVS.tableZones(2, mainFormVS.tableZones.CurrentRow.Index).Value = "Пожарная" Then ' для пожарной проверим установку тактики "автовзятие"
            sqlString = " Select Зоны.Т_Автовзятие FROM Зоны WHERE Зоны.КодЗоны= " & mainFormVS.tableZones(0, mainFormVS.tableZones.CurrentRow.Index).Value
            Dim reader2 As OleDbDataReader = dataIO_DB.MakeQuery(sqlString)
            If reader2.Read Then
                autoSetup = reader2.GetBoolean(0)
                If autoSetup Then
                    modeChkFireZonVerifn.Enabled = False
                    pausChkFireZonVerifn.Enabled = False
                End If

            End If
            reader2.Close()
        End If


        Dim idDev As Integer
        ' The door time list text must be numeric, because CInt is applied to it here.
        oldVPointAccess = CInt(timeFreeAccess.Text) ' сохраним предыдущее состояние "точки доступа"
        oldDoubleRele = doubleRele.Checked ' сохраним предыдущее состояние флага "Дубль реле"
        oldAltLogic = altLogicRele.Checked ' сохраним предыдущее состояние флага "Альтернативная логика"

        endBttnPrsExtForm = 0
        btnRele.Enabled = False

        panelCtrlEnabled.Enabled = True
        pauseSetGuard.Focus()
        saveParamBeforeEdit()  ' сохраним параметры
        btnChgTelDev.Enabled = False
        btnCancelExtraDev.Enabled = True
        btnOkTelDev.Enabled = True

        idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
        ' When ДоступВыборТермостблзр is set for the device, double relay and alternative logic
        ' are locked. Otherwise double relay opens only if isDoubluReleAccess allows it. If no row
        ' is returned, both keep their earlier enabled state.
        sqlString = "SELECT Приборы.ДоступВыборТермостблзр FROM Приборы WHERE Приборы.КодПРИБОРА=" & idDev
        Dim reader As OleDbDataReader = dataIO_DB.MakeQuery(sqlString)
        Dim bAccessSet As Boolean = False
        If reader.Read Then
            bAccessSet = reader.GetBoolean(0)
            If bAccessSet Then
                doubleRele.Enabled = False
                altLogicRele.Enabled = False
            Else
                If isDoubluReleAccess Then
                    doubleRele.Enabled = True 'разрешим редактировать "дубль реле"
                End If
                altLogicRele.Enabled = True ' разрешим редактировать "Альтернативная логика"
            End If
        End If ' reader.Read
        reader.Close()


        ' Alternative logic also needs both database checks to pass. Exit Sub keeps the state set
        ' above, while the Else branch locks it.
        If dataIO_DB.IsFreeRele2_3ForAltLogic(idDev) And dataIO_DB.IsSecurityLoop(idDev) Then
            Exit Sub
        Else
            altLogicRele.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Copies the edited controls into their S fields. The cancel handler restores from these
    ''' fields, so a control added here needs a matching line there.
    ''' </summary>
    Private Sub saveParamBeforeEdit() ' сохраняем праметры перед редактированием
        timeOpenDoor = timeFreeAccess.SelectedIndex 'время открытого состояния двери

        pauseSetGuardS = pauseSetGuard.SelectedIndex 'задержка постановки на охрану
        pauseAlarmZoneS = pauseAlarmZone.SelectedIndex
        pausChkFireZonVerifnS = pausChkFireZonVerifn.SelectedIndex
        timeReactnZonOnSensorS = timeReactnZonOnSensor.SelectedIndex
        modePointAccessS = modePointAccess.Checked 'работа в режиме "точка доступа"
        chkExtChainsOpovshlS = chkExtChainsOpovshl.Checked
        ctrlExtRPS_S = ctrlExtRPS.Checked
        chbRele1S = chbRele1.Checked
        chbRele2S = chbRele2.Checked
        chbRele3S = chbRele3.Checked
        doubleReleS = doubleRele.Checked
        altLogicReleS = altLogicRele.Checked
    End Sub

    Private Sub ExtraOnDevice_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate, MyBase.FormClosed
        ' The point-access state is copied to the global checkPointAccess each time the window
        ' loses focus, and when it closes (Mono without a window manager raises no Deactivate).
        checkPointAccess = modePointAccess.Checked
        Dim k As Boolean = btnChgTelDev.Enabled
    End Sub

    ''' <summary>
    ''' Code 111 marks a freshly loaded form. The panel stays locked, and only the edit and relay
    ''' buttons are active until editing or defaults start.
    ''' </summary>
    Private Sub ExtParamOnDevice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        endBttnPrsExtForm = 111
        dataIO_DB = New workWithDB(connProviderConfig)

        panelCtrlEnabled.Enabled = False
        btnRele.Enabled = True
        btnChgTelDev.Enabled = True
        btnCancelExtraDev.Enabled = False
        btnOkTelDev.Enabled = False

    End Sub
    Private Sub modePointAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If modePointAccess.Checked Then
            If Not isPAThroughTimeOpenDoor Then
                timeFreeAccess.SelectedIndex = 2
            End If
            If timeFreeAccess.Visible Then
                timeFreeAccess.SelectedIndex = timeFreeAccess.TopIndex
            End If
            doubleRele.Checked = False
            doubleRele.Enabled = False
            altLogicRele.Checked = False
            altLogicRele.Enabled = False
        Else
            If isDoubluReleAccess Then
                doubleRele.Enabled = True
            End If
            timeFreeAccess.SelectedIndex = 3
            Dim idDev As Integer
            idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
            If dataIO_DB.IsFreeRele2_3ForAltLogic(idDev) And dataIO_DB.IsSecurityLoop(idDev) Then
                altLogicRele.Enabled = True
            Else
                altLogicRele.Enabled = False
            End If

        End If
    End Sub


    Private Sub timeFreeAccess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If timeFreeAccess.SelectedIndex < 3 Then ' выбрано "время открытого состояния двери" не равное нулю
            isPAThroughTimeOpenDoor = True ' обозначим,что эта установка сделана не программой
            modePointAccess.Checked = True ' включим "ТД"
        Else
            isPAThroughTimeOpenDoor = False
            modePointAccess.Checked = False ' выключим "ТД"
        End If

    End Sub

    ''' <summary>
    ''' Opens the relay window modally. The four relay masks are zeroed first, so a relay the window
    ''' does not set reads as 0 afterwards. Relay changes there are blocked while double relay is
    ''' ticked, and the alternative-logic state is handed over through isAltLogicRele.
    ''' </summary>
    Private Sub btnRele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRele.Click
        Dim formDevReleConfig As New Reles
        'в глобальных переменных сбросим маски реле
        globTypeRele1 = 0UI
        globTypeRele2 = 0UI
        globTypeRele3 = 0UI
        globTypeRele4 = 0UI

        If doubleRele.Checked Then
            formDevReleConfig.btnChange.Enabled = False
        Else
            formDevReleConfig.btnChange.Enabled = True
        End If

        isAltLogicRele = altLogicRele.Checked

        ' Окно "Реле" ставит тот же код кнопки: код этого окна сохраним и вернём, если там не нажато "Применить"
        Dim endBttnExtForm As Integer = endBttnPrsExtForm
        endBttnPrsExtForm = 111
        formDevReleConfig.ShowDialog()

        ' On apply there (code 2), each of relays 1–3 is ticked only when its mask equals &H14,
        ' and the code stays at 2. Otherwise this window's own code is put back.
        If endBttnPrsExtForm = 2 Then ' кнопка ОК
            ' отображим результаты замены
            chbRele1.Checked = False
            chbRele2.Checked = False
            chbRele3.Checked = False
            If globTypeRele1 = &H14UL Then
                chbRele1.Checked = True
            End If
            If globTypeRele2 = &H14UL Then
                chbRele2.Checked = True
            End If
            If globTypeRele3 = &H14UL Then
                chbRele3.Checked = True
            End If
        Else
            endBttnPrsExtForm = endBttnExtForm
        End If
    End Sub

    ''' <summary>
    ''' Ticking double relay zeroes the door time, locks it and clears point access. Unticking
    ''' reopens both only when the zone in row 0 of tableZones starts with "Охр".
    ''' </summary>
    Private Sub doubleRele_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doubleRele.CheckedChanged
        If doubleRele.Checked Then
            timeFreeAccess.Text = "0"
            timeFreeAccess.Enabled = False
            modePointAccess.Checked = False
            modePointAccess.Enabled = False
        Else
            If Mid(CStr(mainFormVS.tableZones(2, 0).Value), 1, 3) = "Охр" Then
                timeFreeAccess.Enabled = True
                modePointAccess.Enabled = True
            End If

        End If

        ' Unticking point access above runs its handler, which may re-enable alternative logic.
        ' This block then locks it again while double relay is on, so the order matters.
        Dim idDev As Integer
        idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
        If doubleRele.Checked Then
            altLogicRele.Enabled = False
            altLogicRele.Checked = False
        ElseIf dataIO_DB.IsFreeRele2_3ForAltLogic(idDev) And dataIO_DB.IsSecurityLoop(idDev) Then
            altLogicRele.Enabled = True
        Else
            altLogicRele.Enabled = False
        End If

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        childCtrlTempDevice.ShowDialog(Me)
    End Sub

    Private Sub pauseSetGuard_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.SelectedIndex = sender.TopIndex
    End Sub

    ''' <summary>
    ''' Ticking alternative logic locks double relay, zeroes and locks the door time, and clears
    ''' point access. Unticking reopens double relay only when IsDoubleRele reports true.
    ''' </summary>
    Private Sub altLogicRele_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles altLogicRele.CheckedChanged
        Dim idDev As Integer
        idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
        If altLogicRele.Checked Then
            doubleRele.Enabled = False
            timeFreeAccess.Text = "0"
            timeFreeAccess.Enabled = False
            modePointAccess.Checked = False
            modePointAccess.Enabled = False
        ElseIf dataIO_DB.IsDoubleRele() Then
            doubleRele.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Indices 0–2 tick point access and mark the choice as coming from the list; 3 and above
    ''' untick it. Example: picking index 1 sets the flag before ticking the box, so the
    ''' point-access handler does not move the list to index 2.
    ''' </summary>
    Private Sub timeFreeAccess_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timeFreeAccess.SelectedIndexChanged
        If timeFreeAccess.SelectedIndex < 3 Then ' выбрано "время открытого состояния двери" не равное нулю
            isPAThroughTimeOpenDoor = True ' обозначим,что эта установка сделана не программой
            modePointAccess.Checked = True ' включим "ТД"
        Else
            isPAThroughTimeOpenDoor = False
            modePointAccess.Checked = False ' выключим "ТД"
        End If
    End Sub

    Private Sub timeFreeAccess_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timeFreeAccess.MouseCaptureChanged
        sender.SelectedIndex = sender.TopIndex
    End Sub

    ''' <summary>
    ''' A hand tick (flag clear) moves the list to index 2, whose change handler then sets the flag
    ''' and leaves the box ticked. Any tick also clears and locks double relay and alternative
    ''' logic. Unticking moves the list to index 3, reopens double relay when isDoubluReleAccess
    ''' allows it, and reopens alternative logic when both database checks pass.
    ''' </summary>
    Private Sub modePointAccess_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles modePointAccess.CheckedChanged
        If modePointAccess.Checked Then
            If Not isPAThroughTimeOpenDoor Then
                timeFreeAccess.SelectedIndex = 2
            End If
            ' While the list is visible, the selection is moved on to its TopIndex item,
            ' overriding the index set just above.
            If timeFreeAccess.Visible Then
                timeFreeAccess.SelectedIndex = timeFreeAccess.TopIndex
            End If
            doubleRele.Checked = False
            doubleRele.Enabled = False
            altLogicRele.Checked = False
            altLogicRele.Enabled = False
        Else
            If isDoubluReleAccess Then
                doubleRele.Enabled = True
            End If
            timeFreeAccess.SelectedIndex = 3
            Dim idDev As Integer
            idDev = CInt(mainFormVS.tableAllDevices(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)
            If dataIO_DB.IsFreeRele2_3ForAltLogic(idDev) And dataIO_DB.IsSecurityLoop(idDev) Then
                altLogicRele.Enabled = True
            Else
                altLogicRele.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' One late-bound handler serves five lists. Whenever mouse capture changes, the selection is
    ''' set to the sender's TopIndex, so each sender must expose both properties at run time.
    ''' </summary>
    Private Sub pausChkFireZonVerifn_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pausChkFireZonVerifn.MouseCaptureChanged, pauseSetGuard.MouseCaptureChanged, timeReactnZonOnSensor.MouseCaptureChanged, pauseAlarmZone.MouseCaptureChanged, timeFreeAccess.MouseCaptureChanged
        sender.SelectedIndex = sender.TopIndex

    End Sub

    ''' <summary>
    ''' Same pattern as the door time list: indices 0–2 tick fire verification and mark the choice
    ''' as the user's, while 3 and above untick it.
    ''' </summary>
    Private Sub pausChkFireZonVerifn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pausChkFireZonVerifn.SelectedIndexChanged
        If pausChkFireZonVerifn.SelectedIndex < 3 Then ' выбрано "период опроса ШС при верификации пожарных извещателей" не равное нулю
            isChkFireZonVerifn = True ' обозначим,что эта установка сделана не программой
            modeChkFireZonVerifn.Checked = True ' включим пожарной верификации
        Else
            isChkFireZonVerifn = False
            modeChkFireZonVerifn.Checked = False ' выключим пожарную верификацию
        End If
    End Sub

    ''' <summary>
    ''' A tick not caused by the list sets the period to index 2. Unticking sets index 3, and the
    ''' handler above then keeps the list and the box in step.
    ''' </summary>
    Private Sub modeChkFireZonVerifn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles modeChkFireZonVerifn.CheckedChanged
        If modeChkFireZonVerifn.Checked Then
            If Not isChkFireZonVerifn Then
                pausChkFireZonVerifn.SelectedIndex = 2
            End If
        Else
            pausChkFireZonVerifn.SelectedIndex = 3
        End If
    End Sub

End Class
