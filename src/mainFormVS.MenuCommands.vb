' Menu and button handlers of the main form: copying the Jet database by compacting it into a new
' file, editing a device's temperature control settings in a modal dialog, saving edited
' call-phone rows, deleting all devices or phones, and reading or writing device configuration
' through command files on the device's drive. The copy routines close the shared dataIO_DB
' connection before compacting and reopen it on both the success path and the error path. The
' temperature handler loads values by device code, fills childCtrlTempDevice, and writes back only
' when the dialog leaves endBttnPrsExtForm at 2. Phone saving compares grid cells with the
' recTablAllTelCalls snapshot and validates every changed row before writing any of them. For
' device types 7 to 9, configuration goes through ReadFileConfNewDev and WriteConfNewDev; other
' types go straight to ReadFileConfDevToDB or WriteConfDevToFileAndDevice.
Imports AllaLin.PrjConstants

Imports AllaLin.CtrlTemp

Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Upper bound for every stored temperature shown in the dialog; values outside
    ''' minTemp..maxTemp are replaced by 0 before display.
    ''' </summary>
    Const maxTemp As Integer = &H7D


    ''' <summary>
    ''' Snapshot of one phone row as it was loaded; btnOkTelDev_Click compares grid cells against
    ''' numTel, prolongTCall, abonent, numZone and the eight group characters (indexed through
    ''' indGrTelCall) to find edited rows.
    ''' </summary>
    Public Structure typeTelCalls
        Dim numTel As String
        Dim group() As Char
        Dim prolongTCall As Boolean
        Dim abonent As String
        Dim numZone As String
    End Structure 'информация о телефоне и номерах групп событий

#Region "Копирование/переименование БД"
    ''' <summary>
    ''' Compacts the live database into a copy, either at a path the user picks or at the default
    ''' pathToCopyDBS, after an OK/Cancel confirmation.
    ''' </summary>
    Private Sub КопияБДToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles КопияБДToolStripMenuItem.Click, КопияБДToolStripMenuItem1.Click
        Dim pathToNewDB As String = ""
        Dim dstErr As String = pathToCopyDBS
        If (MsgBox("Копирование базы может выполняется 1-2 минуты. Продолжить копирование?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Копирование базы данных... ") = MsgBoxResult.Cancel) Then
            Exit Sub
        End If
        ' From here on, any runtime error in path selection, file deletion or compaction jumps to
        ' label 1, which reopens the connection and reports Err.Description.
        On Error GoTo 1
        ' A return value of -111 means the user kept the existing file at the chosen path; a
        ' cancelled choice of path gives the default copy path.
        If (CreatePathNameDB(pathToNewDB) = -111) Then
            MsgBox("Копирование базы прервано пользователем!", MsgBoxStyle.Information, "")
            Exit Sub
        End If
        ' Only the default destination is deleted beforehand, so that compaction can create the
        ' file anew there.
        If (pathToNewDB <> "") Then
            dstErr = pathToNewDB
        ElseIf (Dir(dstErr) <> "") Then
            Kill(dstErr)
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The program's own connection is closed so that the source file is not held open while it
        ' is compacted.
        dataIO_DB.CloseConnectToDB()

        jro = New JRO.JetEngine()
        ' Both connection strings carry the same password prl, so the copy keeps the source's
        ' password.
        jro.CompactDatabase(driverInfo + pathToDBS + ";Jet OLEDB:Database Password=" + prl + ";", driverInfo + dstErr + ";Jet OLEDB:Database Password=" + prl + ";")

        Me.Cursor = Cursors.Default

        ' The handler is switched off so that a failure in the message or in the reconnect is not
        ' routed to label 1, which would report a failed copy after a successful one.
        On Error GoTo 0

        MsgBox("Копирование базы ('" + dstErr + "') выполнено успешно!", MsgBoxStyle.Information, "")

        dataIO_DB.OpenConnectDB()
        Exit Sub
1:

        ' Reached after the connection may already have been closed, so it is reopened before
        ' anything is reported.
        dataIO_DB.OpenConnectDB()
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description, Title:="Копирование базы")
        MsgBox("Копирование базы не выполнено!", MsgBoxStyle.Critical, "")
    End Sub

    ''' <summary>
    ''' Same compaction as the menu handler but with no prompts, always to pathToCopyDBS, deleting
    ''' any existing file there first.
    ''' </summary>
    Private Sub copyDBWithNewName()

        Dim dstErr As String = pathToCopyDBS
        On Error GoTo 1

        If (Dir(dstErr) <> "") Then
            Kill(dstErr)
        End If

        Me.Cursor = Cursors.WaitCursor

        dataIO_DB.CloseConnectToDB()

        jro = New JRO.JetEngine()
        jro.CompactDatabase(driverInfo + pathToDBS + ";Jet OLEDB:Database Password=" + prl + ";", driverInfo + dstErr + ";Jet OLEDB:Database Password=" + prl + ";")

        Me.Cursor = Cursors.Default

        On Error GoTo 0

        MsgBox("Копирование базы ('" + dstErr + "') выполнено успешно!", MsgBoxStyle.Information, "")

        dataIO_DB.OpenConnectDB()
        Exit Sub
1:

        dataIO_DB.OpenConnectDB()
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description, Title:="Копирование базы")
        MsgBox("Копирование базы не выполнено!", MsgBoxStyle.Critical, "")
    End Sub
#End Region




    '******************************************************
    '*  Контрль температуры                               *
    '******************************************************
    Private Sub КонтрольТемпературыToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim typeDev As String = ""


        ' Column 2 of the current device row holds the type name; types 0 and 3 get the zone 3
        ' panel disabled.
        typeDev = tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value
        If typeDev = typesDevice(0) Or typeDev = typesDevice(3) Then
            childCtrlTempDevice.plForZoneTCtrl3.Enabled = False
        Else
            childCtrlTempDevice.plForZoneTCtrl3.Enabled = True
        End If

        childCtrlTempDevice.ShowDialog(Me)

    End Sub
    ''' <summary>
    ''' Loads the selected device's temperature settings into the dialog and, for types other than 0
    ''' to 2, shows it and stores the result.
    ''' </summary>
    Private Sub КонтрольТемпературыToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles КонтрольТемпературыToolStripMenuItem1.Click, ToolStripButton5.Click
        Dim codeDev As Integer
        Dim dr As OleDb.OleDbDataReader
        Dim p() As Integer
        Dim prjctTyprDevice As String = ""
        Dim cmd As String
        codeDev = 0

        cmd = ""

        ' An empty device grid leaves nothing to edit.
        If tableAllDevices.RowCount <= 0 Then
            Exit Sub
        End If
        ' A negative selection index falls back to the first row, which exists because of the
        ' check above.
        If nTDevSelect < 0 Then nTDevSelect = 0

        codeDev = tableAllDevices.Item(0, nTDevSelect).Value
        ' Layout of p: 0 to 2 sensor flags, 3 thermostabilization flag, 4 direction (nonzero shows
        ' temprUp1, zero shows temprDown1), 5 pegged zone 1 to 3, 6 to 11 min/max pairs for zones
        ' 1 to 3, 12 thermostabilization temperature.
        p = dataIO_DB.GetTemprValues(codeDev)

        childCtrlTempDevice.isThermosensor1.Checked = p(0) <> 0
        childCtrlTempDevice.isThermosensor2.Checked = p(1) <> 0
        childCtrlTempDevice.isThermosensor3.Checked = p(2) <> 0
        childCtrlTempDevice.isThermostabilisation.Checked = p(3) <> 0
        childCtrlTempDevice.temprUp1.Visible = p(4) <> 0
        childCtrlTempDevice.temprDown1.Visible = Not (p(4) <> 0)
        ' All three radio buttons are cleared first, so a p(5) outside 1 to 3 (for example 0)
        ' leaves none selected.
        childCtrlTempDevice.rbPeggingZone1.Checked = False
        childCtrlTempDevice.rbPeggingZone2.Checked = False
        childCtrlTempDevice.rbPeggingZone3.Checked = False
        Select Case p(5)
            Case 1
                childCtrlTempDevice.rbPeggingZone1.Checked = True
            Case 2
                childCtrlTempDevice.rbPeggingZone2.Checked = True
            Case 3
                childCtrlTempDevice.rbPeggingZone3.Checked = True
        End Select

        ' A zone's pair is shown only if both ends are in range; if p(6) is valid but p(7) is
        ' maxTemp + 1, both zone 1 fields become 0.
        If ((p(6) < minTemp) Or (p(6) > maxTemp)) Or ((p(7) < minTemp) Or (p(7) > maxTemp)) Then
            childCtrlTempDevice.tbZone1TmprCtrlMin.Value = 0
            childCtrlTempDevice.tbZone1TmprCtrlMax.Value = 0
        Else
            childCtrlTempDevice.tbZone1TmprCtrlMin.Value = p(6)
            childCtrlTempDevice.tbZone1TmprCtrlMax.Value = p(7)
        End If

        If ((p(8) < minTemp) Or (p(8) > maxTemp)) Or ((p(9) < minTemp) Or (p(9) > maxTemp)) Then
            childCtrlTempDevice.tbZone2TmprCtrlMin.Value = 0
            childCtrlTempDevice.tbZone2TmprCtrlMax.Value = 0
        Else
            childCtrlTempDevice.tbZone2TmprCtrlMin.Value = p(8)
            childCtrlTempDevice.tbZone2TmprCtrlMax.Value = p(9)
        End If

        If ((p(10) < minTemp) Or (p(10) > maxTemp)) Or ((p(11) < minTemp) Or (p(11) > maxTemp)) Then
            childCtrlTempDevice.tbZone3TmprCtrlMin.Value = 0
            childCtrlTempDevice.tbZone3TmprCtrlMax.Value = 0
        Else
            childCtrlTempDevice.tbZone3TmprCtrlMin.Value = p(10)
            childCtrlTempDevice.tbZone3TmprCtrlMax.Value = p(11)
        End If
        ' The single thermostabilization value follows the same range rule as the zone pairs.
        If p(12) < minTemp Or p(12) > maxTemp Then
            childCtrlTempDevice.tbZoneThermostabilization.Value = 0
        Else
            childCtrlTempDevice.tbZoneThermostabilization.Value = p(12)
        End If

        ' The type check uses the grid's current row; for types 0, 1 and 2 the method returns
        ' after filling the dialog without showing it or saving.
        prjctTyprDevice = tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value


        If prjctTyprDevice = typesDevice(0) Or prjctTyprDevice = typesDevice(1) Or prjctTyprDevice = typesDevice(2) Then
            Exit Sub
        End If

        childCtrlTempDevice.ShowDialog(Me)

        If PrjConstants.endBttnPrsExtForm = 2 Then
            'обновление контрольных температур в приборе не производим.
            Dim sensorsOn() As Boolean = {False, False, False,
                False, False}
            Dim sensorsTemperature() As Integer = {0, 0, 0, 0, 0, 0, 0, 0
                }
            sensorsOn(0) = childCtrlTempDevice.isThermosensor1.Checked
            sensorsOn(1) = childCtrlTempDevice.isThermosensor2.Checked
            sensorsOn(2) = childCtrlTempDevice.isThermosensor3.Checked
            sensorsOn(3) = childCtrlTempDevice.isThermostabilisation.Checked
            sensorsOn(4) = childCtrlTempDevice.isTemprUp
            ' The pegged zone is recorded only with thermostabilization on; otherwise
            ' sensorsTemperature(0) keeps its initial 0.
            If (childCtrlTempDevice.isThermostabilisation.Checked = True) Then
                If (childCtrlTempDevice.rbPeggingZone1.Checked = True) Then
                    sensorsTemperature(0) = 1
                ElseIf (childCtrlTempDevice.rbPeggingZone2.Checked = True) Then
                    sensorsTemperature(0) = 2
                ElseIf (childCtrlTempDevice.rbPeggingZone3.Checked = True) Then
                    sensorsTemperature(0) = 3
                End If
            End If
            sensorsTemperature(1) = childCtrlTempDevice.tbZone1TmprCtrlMin.Value
            sensorsTemperature(2) = childCtrlTempDevice.tbZone1TmprCtrlMax.Value

            sensorsTemperature(3) = childCtrlTempDevice.tbZone2TmprCtrlMin.Value
            sensorsTemperature(4) = childCtrlTempDevice.tbZone2TmprCtrlMax.Value

            sensorsTemperature(5) = childCtrlTempDevice.tbZone3TmprCtrlMin.Value
            sensorsTemperature(6) = childCtrlTempDevice.tbZone3TmprCtrlMax.Value

            sensorsTemperature(7) = childCtrlTempDevice.tbZoneThermostabilization.Value

            'Если включён термостабилизатор, то выключаем в базе реле алгоритме работы Ромашка и двойное срабатывание
            If childCtrlTempDevice.isThermostabilisation.Checked = True Then
                ' Besides the temperatures, this branch also resets relay 2 type and value to 0
                ' for the same device code.
                dataIO_DB.UpdateDeviceTemperaturesOffDoubleAltLogic(codeDev, sensorsOn, sensorsTemperature)

                cmd = " UPDATE Приборы SET Приборы.Double = false, Приборы.AlternLogicRele = false " _
                     & " , " _
                     & " Приборы.ТипРеле2 = " & 0 _
                     & ", " _
                     & "Приборы.Реле2 = 0" _
                     & " WHERE Приборы.КодПРИБОРА=" & codeDev

                dr = dataIO_DB.MakeQuery(cmd)
            Else
                ' Without thermostabilization, only the temperature fields are written and the
                ' relay settings stay as they are.
                dataIO_DB.UpdateDeviceTemperatures(codeDev, sensorsOn, sensorsTemperature)
            End If
        End If

    End Sub
#Region "Обработка ошибки в гриде"
    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the DataGridView from showing its default
    ''' error dialog for bad cell values in these two grids.
    ''' </summary>
    Private Sub tableDivisions_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles tableDivisions.DataError
    End Sub

    Private Sub tableTel_GrpEvents_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles tableTel_GrpEvents.DataError
    End Sub
#End Region


    '****************************************************************************************************
    '*                  Установка/снятие с охраны/взятие под охрану                                     *
    '****************************************************************************************************
    Private Sub showOnOffPult(ByVal numString As Integer, ByVal telForPult As String, ByVal isPult As Boolean)
        Dim i As Integer

        ' Column 2 receives the phone number; when isPult is True, the first seven group columns
        ' become "Z" and the eighth "S", otherwise all eight become "-".
        tableTel_GrpEvents.Item(2, numString).Value = telForPult
        If (isPult = True) Then
            For i = 0 To 6
                tableTel_GrpEvents.Item(indGrTelCall(i), numString).Value = "Z"
            Next

            tableTel_GrpEvents.Item(indGrTelCall(7), numString).Value = "S"
        Else
            For i = 0 To 7
                tableTel_GrpEvents.Item(indGrTelCall(i), numString).Value = "-"
            Next
        End If


    End Sub


    ''' <summary>
    ''' Сохраняет строки телефонов, изменённые после "Изменить (добавить)" (сравнение с recTablAllTelCalls).
    ''' Сначала проверяются все изменённые строки (как телефон прибора): при ошибке - сообщение,
    ''' ничего не записывается и таблица остаётся в режиме редактирования.
    ''' </summary>
    Private Sub btnOkTelDev_Click(sender As Object, e As EventArgs) Handles btnOkTelDev.Click
        Dim i As Integer
        Dim ind As Integer
        Dim strTel As String
        ' Sized to the row count; an entry left Nothing marks an unchanged row, so the array
        ' doubles as the change list for the writing pass.
        Dim nText(tableTel_GrpEvents.RowCount - 1) As String    'цифры телефона; Nothing - строка не изменена
        Dim groupSelect(7) As Char
        Dim numZoneTel As String
        Dim V_textSplitTel() As String = {"'"}
        Dim isChange As Boolean

        tableTel_GrpEvents.EndEdit()    'значение, ещё не принятое ячейкой (ввод не завершён), принимается
        ' First pass only validates: any failing changed row exits before the second pass, so
        ' nothing is written and edit mode stays on.
        For i = 0 To tableTel_GrpEvents.RowCount - 1
            isChange = CStr(tableTel_GrpEvents(2, i).Value) <> recTablAllTelCalls(i).numTel Or CBool(tableTel_GrpEvents(11, i).Value) <> recTablAllTelCalls(i).prolongTCall _
                Or CStr(tableTel_GrpEvents(13, i).Value) <> recTablAllTelCalls(i).abonent Or CStr(tableTel_GrpEvents(12, i).Value) <> recTablAllTelCalls(i).numZone
            For ind = 0 To 7
                ' A differing event-group character in any of the eight columns also marks the row
                ' as changed.
                If CChar(tableTel_GrpEvents(indGrTelCall(ind), i).Value) <> recTablAllTelCalls(i).group(ind) Then isChange = True
            Next
            If isChange Then
                strTel = CStr(tableTel_GrpEvents(2, i).Value)
                If Not CheckDateSimAndLen(strTel, "Номер телефона", V_textSplitTel, maxLengthTelefWDiv) Then Exit Sub
                ' The stored number is its digits only; the string "error" from GetOnlyDigitInStr
                ' stops the save.
                nText(i) = dataIO_DB.GetOnlyDigitInStr(strTel)
                If nText(i) = "error" Then Exit Sub
                ' The limit applies to the digits alone, so "8(900)123-45-67" counts as 11
                ' characters against maxLengthTelefWDiv.
                If nText(i).Length > maxLengthTelefWDiv Then
                    MsgBox("Внимание! Длинна номера телефона (без разделителей) не может превышать " & maxLengthTelefWDiv & " символов !", MsgBoxStyle.OkOnly, "")
                    Exit Sub
                End If
            End If
        Next
        ' Second pass writes only the rows marked in nText, keyed by the unsigned values in
        ' columns 0 and 1.
        For i = 0 To tableTel_GrpEvents.RowCount - 1
            If nText(i) IsNot Nothing Then
                For ind = 0 To 7
                    groupSelect(ind) = CChar(tableTel_GrpEvents(indGrTelCall(ind), i).Value)
                Next
                ' "-" (зона не задана) пишется в БД как "0", как при удалении телефона
                numZoneTel = CStr(tableTel_GrpEvents(12, i).Value)
                If numZoneTel = "-" Or numZoneTel = "" Then numZoneTel = "0"
                ' Both the number as typed and its digits-only form are passed, along with groups,
                ' prolong flag, subscriber text and zone.
                dataIO_DB.UpdateTelCallsToDB(CUInt(tableTel_GrpEvents(0, i).Value), CUInt(tableTel_GrpEvents(1, i).Value), CStr(tableTel_GrpEvents(2, i).Value),
                                             nText(i), groupSelect, CBool(tableTel_GrpEvents(11, i).Value), CStr(tableTel_GrpEvents(13, i).Value), numZoneTel)
            End If
        Next

        'таблица - в режим просмотра, как при отмене
        panelMoveTelCall.Enabled = True
        ' Buttons and read-only state return to browse mode only after every changed row has been
        ' written.
        btnCancelTelDev.Enabled = False
        btnOkTelDev.Enabled = False
        btnChgTelDev.Enabled = True
        btnDelTelDev.Enabled = True
        tableTel_GrpEvents.ReadOnly = True
        EnabledOtherTableBtn(tablTelCalls, True)
        changeStyleDGCombColmn(DataGridViewComboBoxDisplayStyle.Nothing, FlatStyle.Standard)
        isExitEditRowT = False
        btnDelAllTelDev.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns 0 when a device row was added from the device's configuration, otherwise nonzero
    ''' (the WriteNewFile code, or 1).
    ''' </summary>
    Private Function ReadFileConfNewDev() As Integer
        Dim waitForm As WaitRestartDevice
        Dim pathToDevice As String = ""
        Dim flagError As Integer = 0

        ' Writes the GET-INF.TXT request; the CFG checks below build paths from pathToDevice after
        ' this call.
        flagError = WriteNewFile(pathToDevice, "GET-INF.TXT", "")
        If flagError <> 0 Then
            Return flagError
        End If

        If Not IO.Directory.Exists(pathToDevice & "CFG\") Then
            MsgBox(" Внимание! Сбой, у прибора отсутствует в корневой директории каталог 'CFG\' !")
            Return 1
        End If

        ' The modal wait dialog blocks until closed; only then is SAVE.TXT expected in CFG\.
        waitForm = New WaitRestartDevice()
        waitForm.Label2.Text = "Выполняется чтение параметров из прибора."
        waitForm.ShowDialog()

        If Not IO.File.Exists(pathToDevice & "CFG\SAVE.TXT") Then
            MsgBox(" Внимание! Сбой у прибора - в директории 'CFG\', должен присутствовать файл 'SAVE.TXT' !")
            Return 1
        End If

        ' A read that stored the device adds its row, also when it returns False for a version
        ' mismatch; one that failed adds none and returns 1, as the failures above do.
        Dim devicesBefore As Integer = tableAllDevices.RowCount
        ReadFileConfDevToDB(pathToDevice, False, flagError)
        Return If(tableAllDevices.RowCount > devicesBefore, 0, 1)
    End Function

    ''' <summary>
    ''' Stores the configuration via WriteConfDevToFileAndDevice and stops if that returns False;
    ''' otherwise requests SET-INF.TXT.
    ''' </summary>
    Private Sub WriteConfNewDev()
        Dim waitForm As WaitRestartDevice
        Dim pathToDevice As String = ""

        If Not WriteConfDevToFileAndDevice() Then
            Exit Sub
        End If

        WriteNewFile(pathToDevice, "SET-INF.TXT", "           ДЛЯ ЗАПИСИ КОНФИГУРАЦИИ В ФАЙЛ, УКАЖИТЕ ПУТЬ ДО НЕГО. ")

        waitForm = New WaitRestartDevice()
        waitForm.Label2.Text = "Выполняется запись параметров в прибор."
        ' After the modal wait, a LOAD.TXT in CFG\ is the only sign that the device accepted the
        ' configuration.
        waitForm.ShowDialog()

        If Not IO.File.Exists(pathToDevice & "CFG\LOAD.TXT") Then
            MsgBox(" Внимание! Сбой у прибора - в директории 'CFG\', должен присутствовать файл 'LOAD.TXT' !")
        Else
            MsgBox(" Конфигурация успешно записана в прибор! ", MsgBoxStyle.OkOnly, "")
        End If
    End Sub

    '****************************************************************
    '*  Журнал сообщений                                            *
    '****************************************************************

    Private Sub ЖурналСобытийToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ЖурналСобытийToolStripMenuItem.Click, journalEvent.Click
        Dim formJournalEvent As New jrnEvents
        Dim pathToTypeDevice As String = ""

        ' An empty path from getPathToDeviceVSPKGSM means no device was found, so the journal form
        ' is not opened.
        pathToTypeDevice = PrjConstants.getPathToDeviceVSPKGSM()
        If pathToTypeDevice = "" Then
            MsgBox("Внимание! Прибор не подключён! Перед началом работы с прибором, подключите его.",
                   MsgBoxStyle.Critical, Title:="Внимание!")
            Exit Sub
        End If

        formJournalEvent.ShowDialog(Me)
    End Sub



    'Удаление ВСЕХ прибором  по нажатию кнопки
    Private Sub btnDelAllDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelAllDevice.Click
        ' Two separate confirmations are required; cancelling either one leaves all data
        ' untouched.
        If tableAllDevices.RowCount < 1 Then
            Exit Sub
        End If
        If MsgBox("ВНИМАНИЕ!  При удалении приборов записи о 'телефонах дозвона', " _
                     & "'разделы' и 'зоны' приборов также будут удалены из базы и восстановить их будет невозможно! " _
                     & "    Продолжить удаление ВСЕХ ПРИБОРОВ?!",
                     MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!") = MsgBoxResult.Cancel Then Exit Sub

        If MsgBox("ВНИМАНИЕ!!!  При удалении приборов записи о 'телефонах дозвона', " _
                    & "'разделы' и 'зоны' приборов также будут удалены из базы и восстановить их будет невозможно! " _
                    & "    Вы точно уверены, что хотите удалить ВСЕ ПРИБОРЫ?!",
                    MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!!!") = MsgBoxResult.Cancel Then Exit Sub

        ' The loop ends only as each deleteDevice(True) call removes a row; it deletes whichever
        ' row is current each time.
        Do While tableAllDevices.RowCount <> 0
            deleteDevice(True)
        Loop

        ' With no devices left, the delete-all and temperature menu actions are disabled.
        btnDelAllDevice.Enabled = False
        КонтрольТемпературыToolStripMenuItem1.Enabled = False
    End Sub


    '****************************************************************
    '*  Чтение/запись конфигурации в прибор                         *
    '****************************************************************
    Private Sub ЧтениеToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles КонфигурацияToolStripMenuItem.Click, tsbReadConf.Click
        Dim deviceNumber As Integer = 0
        Dim flagError As Integer
        flagError = 0

        ' And binds tighter than Or: the new-device path is taken for types 7 to 9, or whenever
        ' the device grid is empty.
        If numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9 _
                Or tableAllDevices.RowCount <= 0 Then
            ' If reading through the command files fails, the older ReadFileConfDevToDB path is
            ' tried with an empty path.
            flagError = ReadFileConfNewDev()
            If flagError <> 0 Then
                deviceNumber = numOrderTypeDevice
                flagError = CInt(ReadFileConfDevToDB("", False, flagError))

            End If
        Else
            flagError = CInt(ReadFileConfDevToDB("", False, flagError))
        End If
    End Sub

    Private Sub ЗаписьКонфигурацииToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ЗаписьПараметровToolStripMenuItem1.Click, tsbWriteConf.Click
        Dim flagError As String = ""

        ' For types 7 to 9, WriteConfNewDev itself calls WriteConfDevToFileAndDevice before
        ' sending the command file.
        If numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9 Then

            WriteConfNewDev()

        Else
            WriteConfDevToFileAndDevice()
        End If
    End Sub
#Region "Удаление телефонов дозвона"
    ''' <summary>
    ''' After two confirmations, deletes every phone of the current device and reloads the phone
    ''' grid for that device code.
    ''' </summary>
    Private Sub btnDelAllTelDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAllTelDev.Click
        Dim deleteRecord As Integer
        Dim nameDevice As String = ""
        Dim numTele As String = ""
        Dim group As String = ""
        Dim charRecord As Char() = New Char(7) {}
        Dim isDataTrue As Boolean = False

        If MsgBox("ВНИМАНИЕ!  Будут удалены все телефоны!    Продолжить удаление?",
                                    MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        'удаление записи
        If MsgBox("ВНИМАНИЕ!  При удалении записи, данные: 'номер телефона', 'группы событий' " _
                    & "и признак 'продолжать дозвон' будут удалены из базы и восстановить их будет невозможно! " _
                    & "  Всё равно продолжить удаление записей?",
                    MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Does nothing when there are no devices; column 0 of the current row gives the device
        ' code.
        If tableAllDevices.RowCount > 0 Then
            deleteRecord = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value

            dataIO_DB.DelAllTelCalls(CUInt(deleteRecord))

            selectTelCalls(CStr(deleteRecord))
        End If

    End Sub
#End Region

    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        ' Moves the current cell to row 2, column 2 of tableZones; Rows(2) throws when the grid
        ' has fewer than three rows.
        tableZones.CurrentCell = tableZones.Rows(2).Cells(2)
        Dim id As Integer = tableZones.CurrentRow.Index


    End Sub
    ''' <summary>
    ''' Writes every sensor flag as off and every temperature, including the pegged zone at index 0,
    ''' as 0 for the given device.
    ''' </summary>
    Private Sub TermostabOff(codeDevice As UInteger)
        Dim sensorsOn() As Boolean = {False, False, False, False, False}
        Dim sensorsTemperature() As Integer = {0, 0, 0, 0, 0, 0, 0, 0}

        sensorsOn(0) = False
        sensorsOn(1) = False
        sensorsOn(2) = False
        sensorsOn(3) = False
        sensorsOn(4) = False

        sensorsTemperature(1) = 0
        sensorsTemperature(2) = 0
        sensorsTemperature(3) = 0
        sensorsTemperature(4) = 0
        sensorsTemperature(5) = 0
        sensorsTemperature(6) = 0
        sensorsTemperature(7) = 0

        dataIO_DB.UpdateDeviceTemperatures(codeDevice, sensorsOn, sensorsTemperature)
    End Sub
End Class
