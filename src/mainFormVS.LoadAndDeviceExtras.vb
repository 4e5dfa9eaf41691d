' Handles the main form's startup and the dialog for extra per-device settings. On load, the form
' opens the password-protected Jet database, checks its version and fills the device grid. It then
' selects the first device, or locks the other panels when there are no devices, and sets the
' window layout. The extra-settings button loads a device's stored parameters into the child form
' and shows it modally. If the dialog ends with the save code, it writes the values back and
' updates the first zone's type to match the access-point setting. The remaining helpers set
' tooltips, switch panels on and off and pack relay check boxes into bit masks.
Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: resolve the database paths, build the connection string,
    ''' create the workWithDB accessor and check the database version. Only then are the grid rows
    ''' read and the layout sized. Every later query depends on dataIO_DB being created first.
    ''' </summary>
    Private Sub mainFormVS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j As Integer
        Dim resultQuery(,) As String
        Dim answuMsgBox As MsgBoxResult

        j = 0
        numOrderTypeDevice = 8
        GetPathToDB(pathToDBS, pathToCopyDBS, pathToHelpS)

        numEditRowDivins = 55555
        isPressNew = False

        tableAllDevices.ReadOnly = True
        ' Mono: контекст привязки формы создаётся здесь, а не при первом входе в ячейку-список таблицы
        ' (там его создание завершает правку и стирает значение ячейки)
        Me.BindingContext = New BindingContext
        ' Uses the Jet OLEDB 4.0 provider with the path from GetPathToDB and the password in prl.
        ' It must be built before workWithDB is constructed on the next line, because the accessor
        ' receives the finished string.
        connProviderConfig = "Provider= Microsoft.Jet.OLEDB.4.0; Data Source=" & pathToDBS & ";Jet OLEDB:Database Password=" & prl

        dataIO_DB = New workWithDB(connProviderConfig)

        Try
            ' The version read selects the path. The current version continues loading, the old
            ' version is reported and ends the process, and any other value also ends it.
            dbVerReading = dataIO_DB.GetVerDB()
            Select Case dbVerReading
                Case dbVerOld
                    answuMsgBox = MsgBoxResult.No 'Default No
                    ' End stops the application at once, so no further startup code runs on this
                    ' path.
                    MsgBox("ВНИМАНИЕ! БД старой версии. Выходим из программы !", MsgBoxStyle.Critical, "Внимание!")
                    End

                    answuMsgBox = MsgBox("ВНИМАНИЕ! БД старой версии. Программа преобразует БД, предварительно сохранив копию старой БД. Вы согласны?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!")
                    If answuMsgBox = MsgBoxResult.Cancel Then
                        MsgBox("Данная версия программы работает только с новой версией БД. Выходим из программы!", MsgBoxStyle.Critical)
                        End
                    End If

                    copyDBWithNewName()
                    Try
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column LIVE int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперМинЗона1 int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперМаксЗона1 int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперМинЗона2 int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперМаксЗона2 int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперМинЗона3 int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперМаксЗона3 int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ТемперТермстаблзатра int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ПривязкаТермстаблзКЗоне int null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column НагревОхлажд logical null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ДоступВыборТермостблзр logical null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ДоступВыборТермЗона1 logical null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ДоступВыборТермЗона2 logical null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table Приборы add column ДоступВыборТермЗона3 logical null")
                        dataIO_DB.MakeNonReaderQuery_ChkErr("alter table ТелефоныДозвона add column НомерЗоны string null")

                        dataIO_DB.MakeNonReaderQuery_ChkErr("update ТелефоныДозвона SET ТелефоныДозвона.НомерЗоны = " & Chr(34) & "0" & Chr(34))

                        dataIO_DB.MakeNonReaderQuery_ChkErr("update Приборы SET Приборы.LIVE = 0")

                        '25.04.18 Новая версия программы не работает со старой версией БД. Сделано преобразование в новый формат.
                        dataIO_DB.MakeNonReaderQuery_ChkErr("update База SET База.ВерсияБазы = " & Chr(34) & "2.0" & Chr(34))
                    Catch objBdExc As Exception
                        MsgBox("ВНИМАНИЕ! Во время трансформации (добавление в таблицу новых столбцов) БД из старого формата в новый, произошла ошибка. Продолжить?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!")
                        If answuMsgBox = MsgBoxResult.Cancel Then
                            End
                        End If
                    End Try

                ' The matching version needs no work, and loading continues with the grid fill.
                Case dbVer
                Case Else
                    ' An unknown version is treated as fatal, because the rest of the form assumes
                    ' the current schema.
                    MsgBox("Версия БД не соответсвует заданной! Работа приложения прекращается!", MsgBoxStyle.Critical)
                    End
            End Select

        Catch objEx As Exception
            ' Any exception thrown while reading the version or altering the schema lands here.
            ' The message points to the expected database location before the process ends.
            MsgBox(" Сбой программы при открытии базы данных. Возможно указан не верный путь к БД или база повреждена (или ошибка в sql-запросе)! (Файл базы данных - ZalrariaGSM.vdb, должен распологаться в подкаталоге DB_VGSM2019, на 3 уровня вложенности выше расположения запускаемого файла)", MsgBoxStyle.Exclamation)
            End
        End Try

        ' The result is indexed as (column, row): UBound(resultQuery, 2) is the last row index.
        ' For example, three devices give UBound 2, so j runs 0 to 2.
        resultQuery = dataIO_DB.GetAllRecTablDev()

        ' A Nothing or empty result takes the no-devices branch, which leaves the grid empty and
        ' the dependent controls disabled.
        If resultQuery IsNot Nothing AndAlso resultQuery.Length > 0 Then
            For j = 0 To UBound(resultQuery, 2)
                ' Cells are addressed by j right after each Rows.Add, so this relies on the grid
                ' being empty when loading starts.
                tableAllDevices.Rows.Add()
                ' Column 0 holds the device ID. Later code reads it back as the key for
                ' updateAfterSelDevice and GetAddParams2OfDev.
                tableAllDevices(0, j).Value = resultQuery(0, j).ToString
                tableAllDevices(1, j).Value = resultQuery(1, j).ToString
                ' An unexpected type only triggers a warning. The next line overwrites the cell
                ' with the single supported type, so the grid never shows any other type.
                If resultQuery(2, j) <> "MIRAVIO - ДОМ GSM" Then
                    MsgBox(" Внимание! Считанный тип прибора - " & resultQuery(2, j) & ", не предусмотрен в данной версии программы!", MsgBoxStyle.Exclamation)
                End If
                tableAllDevices(2, j).Value = "MIRAVIO - ДОМ GSM"
                i = CountTailDevice(resultQuery(2, j))
                tableAllDevices(3, j).Value = resultQuery(3, j)
                tableAllDevices(4, j).Value = resultQuery(4, j)
                tableAllDevices(5, j).Value = resultQuery(5, j)
            Next
            If tableAllDevices.Rows.Count > 0 Then
                ' Selects the first device by passing the ID from column 0, converted with CUInt.
                ' A non-numeric ID would make the conversion throw.
                updateAfterSelDevice(True, CUInt(tableAllDevices.Item(0, 0).Value))
                ' Mono: RowEnter первой строки приходит из Rows.Add, пока тип прибора не записан, -
                ' повторяем его для заполненной строки (numOrderTypeDevice, seekingLabel, меню)
                tableAllDevices_RowEnter(tableAllDevices, New DataGridViewCellEventArgs(2, 0))
            End If
        Else
            ' With no devices, EnabledOtherTableBtn(tablDevice, False) disables the second device
            ' panel and both division and zone panels. The user is then left with only the device
            ' table.
            BlockButtonForNoDevices()
            EnabledOtherTableBtn(tablDevice, False)
            ЗаписьПараметровToolStripMenuItem1.Enabled = False
            КонтрольТемпературыToolStripMenuItem1.Enabled = False
        End If
        isResize = True
        ' isResize is set first so that ReSizeTable lays out the grids for the initial state.
        ReSizeTable(isResize)

        Dim screenWidth, screenHeight As Integer
        screenWidth = Screen.PrimaryScreen.Bounds.Width
        screenHeight = Screen.PrimaryScreen.Bounds.Height
        ' Or makes either limit enough. A 1280x1024 screen is maximised because the width is at
        ' most 1280. A 1920x1080 screen keeps its normal size.
        If (screenWidth <= 1280 Or screenHeight <= 900) Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' These minimum panel widths keep the right-hand panels of both vertical splitters from
        ' being collapsed below a usable size.
        Me.SplitVtlDevice.Panel2MinSize = 390
        Me.SplitVtlDivisionZones.Panel2MinSize = 300

        ' Zero minimums let the horizontal splitter shrink the device area to the 66-pixel grid
        ' height. ReSizeTable then runs again to lay out the panels after the height change.
        Me.SplitHztDevZone.Panel1MinSize = 0
        Me.SplitHztDevZone.Panel2MinSize = 0
        Me.tableAllDevices.Height = 66
        ReSizeTable(True)

    End Sub

    ''' <summary>
    ''' Parses a fixed "HH:MM:SS" layout after trimming. Characters 1–2 are hours, 4–5 minutes and
    ''' 7–8 seconds, and the result is total seconds. For example, "01:02:03" gives 3600 + 120 + 3 =
    ''' 3723. A short or non-numeric string makes CInt throw.
    ''' </summary>
    Private Function ConvertTimeToNumber(time As String) As Integer
        ConvertTimeToNumber = 0
        time = Trim(time)
        ConvertTimeToNumber = CInt(Mid(time, 1, 2))
        ConvertTimeToNumber = ConvertTimeToNumber * 60 * 60
        ConvertTimeToNumber = ConvertTimeToNumber + (CInt(Mid(time, 4, 2)) * 60)
        ConvertTimeToNumber = ConvertTimeToNumber + (CInt(Mid(time, 7, 2)))
    End Function

    ''' <summary>
    ''' Tooltips are set per existing cell, so this must run after the grids are filled. Rows added
    ''' later get no tooltips until it runs again. Column 0 is never given a tooltip in any of the
    ''' four grids.
    ''' </summary>
    Private Sub createToolTipText()
        Dim i, j, k, n As Integer

        For i = 0 To tableAllDevices.RowCount - 1
            tableAllDevices.Rows(i).Cells(1).ToolTipText = "Порядковый номер"
            tableAllDevices.Rows(i).Cells(2).ToolTipText = "Тип прибора"
            tableAllDevices.Rows(i).Cells(3).ToolTipText = "Наименование прибора, его номер, так как он будет произноситься при дозвоне на телефон."
            tableAllDevices.Rows(i).Cells(4).ToolTipText = "Номер телефона с префиксом "
            tableAllDevices.Rows(i).Cells(5).ToolTipText = "Пояснения к прибору"
        Next

        For j = 0 To tableTel_GrpEvents.RowCount - 1
            tableTel_GrpEvents.Rows(j).Cells(1).ToolTipText = "Порядковый номер"
            tableTel_GrpEvents.Rows(j).Cells(2).ToolTipText = "Номер телефона с префиксом "
            ' условия выполнения звонка,
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(0)).ToolTipText = "Постановка зоны на охрану " & vbCrLf & " Снятие зоны с охраны " & vbCrLf & " Постановка раздела на охрану " & vbCrLf & " Снятие раздела с охраны"
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(1)).ToolTipText = "Тревога в охранной зоне " & vbCrLf & " Сработала тревожная кнопка в охранной зоне "
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(2)).ToolTipText = "Пожар в пожарной зоне"
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(3)).ToolTipText = "Внимание в пожарной зоне" & vbCrLf & " Нарушение в охранной зоне "
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(4)).ToolTipText = " Прибор включен " & vbCrLf & " Прибор открыт " & vbCrLf & " Прибор закрыт " & vbCrLf & _
                                                                            " Неисправность линии оповещения " & vbCrLf & " Восстановление линии оповещения " & vbCrLf & _
                                                                            " Неисправность в пожарной зоне " & vbCrLf & " Нарушение в технологической зоне " & vbCrLf & _
                                                                            " Восстановление в технологической зоне " & vbCrLf & " Выполнено конфигурирование прибора"
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(5)).ToolTipText = "Сеть 220В выключена " & vbCrLf & " Сеть 220В включена "
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(6)).ToolTipText = "Аккумулятор разряжен " & vbCrLf & " Аккумулятор отсутствует " & vbCrLf & " Аккумулятор в норме "
            tableTel_GrpEvents.Rows(j).Cells(indGrTelCall(7)).ToolTipText = "Ответ на запрос баланса счета " & vbCrLf & " Ответ на запрос о температуре "
            tableTel_GrpEvents.Rows(j).Cells(11).ToolTipText = "Продолжать или нет дозвон"
            tableTel_GrpEvents.Rows(j).Cells(13).ToolTipText = "'Кому' или 'куда' звонить"
        Next

        For k = 0 To tableDivisions.RowCount - 1
            tableDivisions.Rows(k).Cells(1).ToolTipText = "Порядковый номер"
            tableDivisions.Rows(k).Cells(2).ToolTipText = "Тип раздела"
            tableDivisions.Rows(k).Cells(3).ToolTipText = "Наименование раздела"
            tableDivisions.Rows(k).Cells(4).ToolTipText = "Ключи раздела (номера ключей - всех зон входящих в раздел)"
        Next

        For n = 0 To tableZones.RowCount - 1
            tableZones.Rows(n).Cells(1).ToolTipText = "Порядковый номер"
            tableZones.Rows(n).Cells(2).ToolTipText = "Тип зоны"
            tableZones.Rows(n).Cells(3).ToolTipText = "Наименование зоны"
            tableZones.Rows(n).Cells(5).ToolTipText = "Номер раздела, в который входит зона (список номеров в один из которых может войти зона)"
            tableZones.Rows(n).Cells(6).ToolTipText = "Ключи зоны (номера ключей в приборе)"
        Next
    End Sub

    ''' <summary>
    ''' Builds a ten-element array, indices 0 to 9, in the order UpdateAddParms1Device receives it
    ''' in the click handler.
    ''' </summary>
    Private Function fillArrFromForme(forma As ExtParamOnDevice) As String()
        Dim valueZ As String()
        Dim valRel As Byte

        valueZ = New String(9) {}
        valRel = 0
        '------ Устройство
        valueZ(0) = CStr(3 - forma.timeFreeAccess.SelectedIndex)
        valueZ(1) = CStr(3 - forma.pauseSetGuard.SelectedIndex)
        valueZ(2) = CStr(3 - forma.pauseAlarmZone.SelectedIndex)
        valueZ(3) = CStr(3 - forma.pausChkFireZonVerifn.SelectedIndex)
        valueZ(4) = CStr(2 - forma.timeReactnZonOnSensor.SelectedIndex)
        ' Check box states are stored as the text "True" or "False".
        valueZ(5) = forma.chkExtChainsOpovshl.Checked.ToString
        valueZ(6) = forma.ctrlExtRPS.Checked.ToString

        ' <<"РЕЛЕ">>
        If (forma.chbRele3.Checked = True) Then
            valRel = valRel + 4
        End If
        If (forma.chbRele2.Checked = True) Then
            valRel = valRel + 2
        End If
        If (forma.chbRele1.Checked = True) Then
            valRel = valRel + 1
        End If
        ' 08.2019
        valueZ(7) = CStr(valRel)  ' ключ для подрежима "РЕЛЕ"
        valueZ(8) = CStr(forma.doubleRele.Checked)
        valueZ(9) = CStr(forma.altLogicRele.Checked)
        fillArrFromForme = valueZ
    End Function

    ''' <summary>
    ''' Compares the current row's type cell with typesDevice(0). A match disables the free-access
    ''' time and access-point mode controls, and any other type enables them. The grid must have a
    ''' current row, because CurrentRow.Index is read directly.
    ''' </summary>
    Private Sub IfPK8_LockPointAccess()

        If tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value = typesDevice(0) Then

            childExtraOnDevice.timeFreeAccess.Enabled = False

            childExtraOnDevice.modePointAccess.Enabled = False
        Else

            childExtraOnDevice.timeFreeAccess.Enabled = True

            childExtraOnDevice.modePointAccess.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The flow is: record the access-point flag, load the selected device's stored parameters into
    ''' childExtraOnDevice and adjust its controls, then show it modally. Saving and zone
    ''' reconciliation happen only when the dialog reports the save code.
    ''' </summary>
    Private Sub btnExtraDevices_Click(sender As System.Object, e As System.EventArgs) Handles btnExtraDevices.Click
        Dim curIdDev As Integer
        Dim aryNameParm() As String
        Dim KeyForPointAccessEx As UInteger
        Dim isKeyPointAccessExist As Boolean

        KeyForPointAccessEx = 0
        ' This snapshot is compared with checkPointAccess after the dialog closes, to tell whether
        ' the access-point setting was switched on or off.
        isKeyPointAccessExist = checkPointAccess

        If tableAllDevices.RowCount < 0 Then
            Exit Sub
        End If
        If nTDevSelect < 0 Then
            ' A negative selection index is clamped to 0, so the first device row is used.
            nTDevSelect = 0
        End If

        curIdDev = CInt(tableAllDevices(0, nTDevSelect).Value)
        aryNameParm = dataIO_DB.GetAddParams2OfDev(curIdDev)
        If aryNameParm IsNot Nothing Then
            ' The stored values are applied directly as SelectedIndex. A stored value outside a
            ' combo's range makes the assignment throw.
            childExtraOnDevice.timeFreeAccess.SelectedIndex = CInt(aryNameParm(0))
            childExtraOnDevice.pauseSetGuard.SelectedIndex = CInt(aryNameParm(1))
            childExtraOnDevice.pauseAlarmZone.SelectedIndex = CInt(aryNameParm(2))
            childExtraOnDevice.pausChkFireZonVerifn.SelectedIndex = CInt(aryNameParm(3))
            childExtraOnDevice.timeReactnZonOnSensor.SelectedIndex = CInt(aryNameParm(4))
            childExtraOnDevice.chkExtChainsOpovshl.Checked = CBool(aryNameParm(5))
            childExtraOnDevice.ctrlExtRPS.Checked = CBool(aryNameParm(6))
            ' 08.2019 ============== ДВОЙНОЕ РЕЛЕ ===========
            If CInt(aryNameParm(7)) = 20 Then
                childExtraOnDevice.chbRele1.Checked = True
            Else
                childExtraOnDevice.chbRele1.Checked = False
            End If
            If CInt(aryNameParm(8)) = 20 Then
                childExtraOnDevice.chbRele2.Checked = True
            Else
                childExtraOnDevice.chbRele2.Checked = False
            End If
            If CInt(aryNameParm(9)) = 20 Then
                childExtraOnDevice.chbRele3.Checked = True
            Else
                childExtraOnDevice.chbRele3.Checked = False
            End If
            ' The double-relay option starts disabled and is enabled only when IsDoubleRele
            ' reports support. isDoubluReleAccess mirrors that result for other code in the form.
            childExtraOnDevice.doubleRele.Enabled = False
            isDoubluReleAccess = False
            If (dataIO_DB.IsDoubleRele()) Then
                childExtraOnDevice.doubleRele.Enabled = True
                isDoubluReleAccess = True
                childExtraOnDevice.doubleRele.Checked = CBool(aryNameParm(10))
                ' Alternate relay logic is loaded only while double relay is off. It is enabled
                ' only when double relay is off and the free-access combo is at index 3.
                If Not childExtraOnDevice.doubleRele.Checked Then
                    childExtraOnDevice.altLogicRele.Checked = CBool(aryNameParm(11))
                End If
                If Not childExtraOnDevice.doubleRele.Checked And childExtraOnDevice.timeFreeAccess.SelectedIndex = 3 Then
                    childExtraOnDevice.altLogicRele.Enabled = True
                End If
            Else
                ' Without double-relay support, that option is forced off while alternate logic is
                ' loaded from element 11 and left enabled.
                childExtraOnDevice.doubleRele.Checked = False
                childExtraOnDevice.doubleRele.Enabled = False
                childExtraOnDevice.altLogicRele.Checked = CBool(aryNameParm(11))
                childExtraOnDevice.altLogicRele.Enabled = True
            End If
            '=================================================
            ' 11.10.2018 Если первая зона выключена (а в ДОПАРМ включена), то выключать все настройки <<Точка доступа>>. Включенная <<Точка доступа>>
            ' сбрасывается в ДОПАРМ при сохранении данных в БД (изменении режима первой зоны)
            If Mid(CStr(tableZones.Item(2, 0).Value), 1, 3) <> "Охр" Then
                childExtraOnDevice.timeFreeAccess.Enabled = False
                childExtraOnDevice.timeFreeAccess.Text = "0"
                childExtraOnDevice.modePointAccess.Enabled = False
                childExtraOnDevice.modePointAccess.Checked = False
            End If
        End If

        ' When the first zone is a guard type, the device-type rule in IfPK8_LockPointAccess
        ' decides whether the access-point controls stay usable.
        If (Mid(CStr(tableZones.Item(2, 0).Value), 1, 3) = "Охр") Then
            IfPK8_LockPointAccess()

        End If
        'PK-11
        If (tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value = typesDevice(0) Or tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value = typesDevice(3)) Then

            ' Devices of typesDevice(0) or typesDevice(3) hide the access-point controls and
            ' disable their group entirely. Every other type shows and enables them.
            childExtraOnDevice.modePointAccess.Visible = False
            childExtraOnDevice.timeFreeAccess.Visible = False
            childExtraOnDevice.grpPointAccess.Enabled = False
        Else
            childExtraOnDevice.modePointAccess.Visible = True
            childExtraOnDevice.timeFreeAccess.Visible = True
            childExtraOnDevice.grpPointAccess.Enabled = True
        End If

        ' The dialog is modal, so the code below runs only after it closes. Only endBttnPrsExtForm
        ' = 2 leads to saving, and any other value leaves the database unchanged.
        childExtraOnDevice.ShowDialog(Me)

        If (endBttnPrsExtForm = 2) Then

            ' The form is read back through fillArrFromForme, so the values are stored in that
            ' function's inverted and bit-packed encoding.
            aryNameParm = fillArrFromForme(childExtraOnDevice)

            dataIO_DB.UpdateAddParms1Device(CUInt(curIdDev), aryNameParm)
            Dim aryTemp(0) As String

            ' When the access-point flag changed, the type list passed to CreateListTypesZone with
            ' 0 is rebuilt. Switching on leaves only typesZone(1). Switching off offers typesZone
            ' 0, 2, 3 and 4, which excludes the access-point type.
            If isKeyPointAccessExist <> checkPointAccess Then

                If checkPointAccess = True Then
                    aryTemp(0) = typesZone(1)
                Else
                    ReDim aryTemp(3)
                    aryTemp(0) = typesZone(0)
                    aryTemp(1) = typesZone(2)
                    aryTemp(2) = typesZone(3)
                    aryTemp(3) = typesZone(4)
                End If

                CreateListTypesZone(0, aryTemp)
            End If
            Dim typeZone0before As String
            ' The type is captured before it may be overwritten below, so the revert to "Охранная"
            ' can tell whether the zone held the access-point type.
            typeZone0before = CStr(tableZones.Item(2, 0).Value)

            ' With the access point on, the first zone is forced to that type, and its name is reset
            ' only when the access point has just been switched on. When it is off, the zone is
            ' reverted to "Охранная" only if it was the access-point type, so other types survive.
            If checkPointAccess = True Then
                tableZones.Item(2, 0).Value = "Охранная - Точка доступа"
                If isKeyPointAccessExist <> checkPointAccess Then tableZones.Item(3, 0).Value = "Имя зоны"
            Else
                If typeZone0before = "Охранная - Точка доступа" Then
                    tableZones.Item(2, 0).Value = "Охранная"
                End If
            End If
            ' Zone 0 is written to the database only when the access-point flag changed. The text
            ' type is converted to its code by ConvTypeZoneTextToDig. KeyForPointAccessEx is still
            ' 0 here, so the stored key is 0, which is why the reminder to enter a key is shown.
            If isKeyPointAccessExist <> checkPointAccess Then

                If checkPointAccess = True Then
                    MsgBox("Внимание! Для корректной работы 'Точки доступа' не забудьте ввести ключ доступа! ", vbInformation, "Внимание! Введите ключ доступа!")
                End If
                dataIO_DB.UpdateZonesPrt1(CUInt(tableZones.Item(0, 0).Value), dataIO_DB.ConvTypeZoneTextToDig(CStr(tableZones.Item(2, 0).Value)), KeyForPointAccessEx, CStr(tableZones.Item(3, 0).Value))

            End If

        End If
    End Sub
    ''' <summary>
    ''' Each case disables or enables the panels of the other tables and leaves the named table's
    ''' own panel alone. For example, tablZones toggles both device panels and the division panel.
    ''' moveRecTelCall_ also toggles tableTel_GrpEvents itself, which blocks the call table during a
    ''' move. An unknown number changes nothing.
    ''' </summary>
    Private Sub EnabledOtherTableBtn(numberTable As Integer, valueEnabled As Boolean)
        Select Case numberTable
            Case tablDevice 'таблица приборов
                Me.SplitVtlDevice.Panel2.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel1.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel2.Enabled = valueEnabled
            Case tablTelCalls 'таблица тел.дозвона и события
                Me.SplitVtlDevice.Panel1.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel1.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel2.Enabled = valueEnabled
            Case tablDivision ' таблица разделов
                Me.SplitVtlDevice.Panel1.Enabled = valueEnabled
                Me.SplitVtlDevice.Panel2.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel2.Enabled = valueEnabled
            Case tablZones ' таблица зон
                Me.SplitVtlDevice.Panel1.Enabled = valueEnabled
                Me.SplitVtlDevice.Panel2.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel1.Enabled = valueEnabled
            Case moveRecTelCall_
                Me.SplitVtlDevice.Panel1.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel1.Enabled = valueEnabled
                Me.SplitVtlDivisionZones.Panel2.Enabled = valueEnabled
                Me.tableTel_GrpEvents.Enabled = valueEnabled
        End Select
    End Sub
    ''' <summary>
    ''' Packs four relay flags into one byte: relay 1 adds 1, relay 2 adds 2, relay 3 adds 4 and
    ''' relay 4 adds 8. For example, relays 2 and 4 give 10. The byte and the SMS text are then
    ''' stored for the zone through UpdateAddParmsZone.
    ''' </summary>
    Private Sub saveSmsReleInZone(codeZone As UInteger, sms As String, rele1 As Boolean, rele2 As Boolean, rele3 As Boolean, rele4 As Boolean)
        Dim retValBoolToByte As Byte

        retValBoolToByte = 0

        If (rele4 = True) Then
            retValBoolToByte = retValBoolToByte + 8
        End If
        If (rele3 = True) Then
            retValBoolToByte = retValBoolToByte + 4
        End If
        If (rele2 = True) Then
            retValBoolToByte = retValBoolToByte + 2
        End If
        If (rele1 = True) Then
            retValBoolToByte = retValBoolToByte + 1
        End If

        dataIO_DB.UpdateAddParmsZone(codeZone, sms, retValBoolToByte)

    End Sub
    ''' <summary>
    ''' For an access-point zone it disables the alarm button, tail-off
    ''' control and 24-hour option along with their labels; for any other type it enables them.
    ''' </summary>
    Private Sub EnableAlarmZoneOptions(ByRef forma As extParamAlarmZon, typeZone As String)
        Dim enabledForm As Boolean

        enabledForm = False

        ' The comparison is exact, so any type text that differs in spelling or spacing from
        ' "Охранная - Точка доступа" leaves the options enabled.
        If typeZone <> "Охранная - Точка доступа" Then
            enabledForm = True
        End If
        forma.alarmButton.Enabled = enabledForm
        forma.controlTailOff.Enabled = enabledForm
        forma.chb24hour.Enabled = enabledForm

        forma.lbAlarmButton.Enabled = enabledForm
        forma.lbControlTailOff.Enabled = enabledForm
        forma.lbChb24hour.Enabled = enabledForm
    End Sub

End Class
