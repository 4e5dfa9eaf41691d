' Loads one device's database records into the form's grids through dataIO_DB: phone-call events
' go into tableTel_GrpEvents, divisions into tableDivisions and zones into tableZones. Each grid's
' combo-box cells get fresh item lists as rows are filled. The device type in column 2 of the
' selected (or first) tableAllDevices row goes through CountTailDevice and decides how many
' division and zone rows are shown. updateAfterSelDevice runs the three loaders in order and then
' CalcTypeZone; the updAftrChng methods rerun only the division and zone steps and restore the
' current cell. When a record block cannot be read, the user is asked whether to end the program.
Imports System.IO
Imports System.Data.OleDb
Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the column 12 combo cell of every existing tableTel_GrpEvents row the same item list,
    ''' listNumbersZone. rowTelCall is a detached row built from the grid's template, and this
    ''' method never adds it to the grid, so its cell swaps leave the visible rows unchanged.
    ''' </summary>
    Private Sub ListNumZoneForAllTelCall(ByVal listNumbersZone() As String)
        Dim iZoneNum As Integer
        Dim iTelCall As Integer
        Dim cboxCellTest As DataGridViewComboBoxCell
        Dim rowTelCall As New DataGridViewRow
        Dim numberRowTelCall As Integer
        numberRowTelCall = tableTel_GrpEvents.RowCount

        rowTelCall.CreateCells(tableTel_GrpEvents)
        For iTelCall = 0 To numberRowTelCall - 1
            'Массив непосредственно для номера зоны
            rowTelCall.Cells.RemoveAt(12)
            rowTelCall.Cells.Insert(12, New DataGridViewComboBoxCell)
            ' Column 12 must hold a DataGridViewComboBoxCell, or this assignment fails with an
            ' InvalidCastException.
            cboxCellTest = tableTel_GrpEvents.Rows(iTelCall).Cells(12)
            If cboxCellTest.Items.Count > 0 Then
                ' The loop bounds are read once, so item 0 is removed exactly as many times as
                ' there were items, which empties the list.
                For iZoneNum = 0 To cboxCellTest.Items.Count - 1
                    cboxCellTest.Items.Remove(cboxCellTest.Items(0))

                Next
            End If

            For iZoneNum = 0 To listNumbersZone.Length - 1
                ' AddRange takes a ParamArray, so each call adds the single string as one item; an
                ' empty listNumbersZone leaves the cell with no choices.
                cboxCellTest.Items.AddRange(listNumbersZone(iZoneNum))
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns False as soon as any zone row's division column (5) holds numDivision as text, for
    ''' example "2" for 2; with no zone rows it returns True.
    ''' </summary>
    Private Function IsEmptyDivision(ByVal numDivision As Integer) As Boolean
        Dim iRow As Integer
        For iRow = 0 To tableZones.RowCount - 1
            If tableZones.Item(5, iRow).Value = numDivision.ToString() Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Marks as "-" every zone that is attached to numDivision, which detaches it. If an exception
    ''' stops the loop, rows handled before the failure stay changed and False is returned after the
    ''' message.
    ''' </summary>
    Private Function DelNumDivisionInTZones(ByVal numDivision As Integer) As Boolean
        Dim iRowNum As Integer
        Try
            For iRowNum = 0 To tableZones.RowCount - 1
                If tableZones.Item(5, iRowNum).Value = numDivision.ToString() Then
                    tableZones.Item(5, iRowNum).Value = "-"
                End If
            Next iRowNum
        Catch exProjApp As Exception
            MsgBox(" Сбой программы при откреплении зон от раздела! ", MsgBoxStyle.Exclamation)
            Return False
        End Try
        Return True
    End Function
    Private Sub GetPathToDB(ByRef pathToDB_ As String, ByRef pathToCopyDB_ As String, ByRef pathToHelp_ As String)
        Dim path As String = ""
        Dim pathToDB As String = ""
        Dim pos As Integer = 0
        ' Forward slashes are turned into backslashes so the InStrRev calls below find every
        ' separator.
        path = My.Application.Info.DirectoryPath().Replace("/", "\")
        ' Each InStrRev/Mid pair drops the last folder, so the three pairs climb three levels:
        ' "C:\Prog\App\bin\Debug" becomes "C:\Prog", and the database is then looked for at
        ' "C:\Prog\DB_VGSM2019\ZalrariaGSM.vdb". The application directory needs at least three
        ' separators; with fewer, InStrRev returns 0, Mid gets a length of -1 and throws
        ' ArgumentException.
        pos = InStrRev(path, "\")
        path = Mid(path, 1, pos - 1)
        pos = InStrRev(path, "\")
        path = Mid(path, 1, pos - 1)
        pos = InStrRev(path, "\")
        path = Mid(path, 1, pos - 1)
        ' All three outputs share the climbed folder: the help path is that folder itself, and the
        ' temporary copy sits beside the .vdb file under the same name with a .tmp extension.
        pathToCopyDB_ = path & "\DB_VGSM2019\ZalrariaGSM.tmp"
        pathToHelp_ = path
        pathToDB_ = path & "\DB_VGSM2019\ZalrariaGSM.vdb"
    End Sub
    ''' <summary>
    ''' Disables the device editing, tactics, parameter-writing and configuration-writing controls;
    ''' nothing in this method enables them again.
    ''' </summary>
    Private Sub BlockButtonForNoDevices()
        btnChgDevice.Enabled = False
        btnExtraDevices.Enabled = False
        btnDelDevice.Enabled = False
        btnDelAllDevice.Enabled = False
        ВыборТактикиToolStripMenuItem.Enabled = False
        ToolStripMenuItem1.Enabled = False
        ЗаписьПараметровToolStripMenuItem1.Enabled = False
        tsbWriteConf.Enabled = False
        ToolStripButton5.Enabled = False
    End Sub
    ''' <summary>
    ''' Replaces the item list of the type combo (column 2) in division row numRow with
    ''' listTypesDiv, one item per string. The old items are removed first, so lists do not pile up
    ''' when the grid is reloaded.
    ''' </summary>
    Private Sub CreateListTypesDivision(ByVal numRow As Integer, ByVal listTypesDiv() As String)
        Dim iItem As Integer
        Dim cboxCellTest As DataGridViewComboBoxCell

        cboxCellTest = tableDivisions.Rows(numRow).Cells(2)
        If cboxCellTest.Items.Count > 0 Then
            For iItem = 0 To cboxCellTest.Items.Count - 1
                cboxCellTest.Items.Remove(cboxCellTest.Items(0))
            Next
        End If
        For iItem = 0 To listTypesDiv.Length - 1
            cboxCellTest.Items.AddRange(listTypesDiv(iItem))
        Next
    End Sub
    ''' <summary>
    ''' Same clear-and-refill as CreateListTypesDivision, applied to the type combo (column 2) of
    ''' zone row numRow.
    ''' </summary>
    Private Sub CreateListTypesZone(ByVal numRow As Integer, ByVal listTypesZone() As String)
        Dim iItem As Integer
        Dim cboxCellTest As DataGridViewComboBoxCell

        cboxCellTest = tableZones.Rows(numRow).Cells(2)
        If cboxCellTest.Items.Count > 0 Then
            For iItem = 0 To cboxCellTest.Items.Count - 1
                cboxCellTest.Items.Remove(cboxCellTest.Items(0))
            Next
        End If
        For iItem = 0 To listTypesZone.Length - 1
            cboxCellTest.Items.AddRange(listTypesZone(iItem))
        Next
    End Sub
    ''' <summary>
    ''' Refills the division-number combo (column 5) of zone row numRow with listNumbersDivis.
    ''' rowZone is a detached template row that is never added, so only the existing grid cell is
    ''' changed.
    ''' </summary>
    Private Sub ListNumDivsZone(ByVal numRow As Integer, ByVal listNumbersDivis() As String)

        Dim iItem As Integer
        Dim cboxCellTest As DataGridViewComboBoxCell
        Dim rowZone As New DataGridViewRow
        rowZone.CreateCells(tableZones)
        rowZone.Cells.RemoveAt(5)
        rowZone.Cells.Insert(5, New DataGridViewComboBoxCell)
        cboxCellTest = tableZones.Rows(numRow).Cells(5)
        If cboxCellTest.Items.Count > 0 Then
            For iItem = 0 To cboxCellTest.Items.Count - 1
                cboxCellTest.Items.Remove(cboxCellTest.Items(0))
            Next
        End If
        For iItem = 0 To listNumbersDivis.Length - 1
            cboxCellTest.Items.AddRange(listNumbersDivis(iItem))
        Next
    End Sub
    ''' <summary>
    ''' Maps a device type string to the number of zone rows shown for it; the same number also sets
    ''' the division row count. For example, typesDevice(6) gives 3 and typesDevice(2) gives 8. Any
    ''' string not in the first nine entries gives 0, so no zone rows are filled.
    ''' </summary>
    Private Function CountTailDevice(ByVal typeDevice As String) As Integer
        Dim countTail As Integer = 0
        Select Case typeDevice
            Case PrjConstants.typesDevice(0)
                countTail = 2
            Case PrjConstants.typesDevice(1)
                countTail = 4
            Case PrjConstants.typesDevice(2)
                countTail = 8
            Case PrjConstants.typesDevice(3)
                countTail = 2
            Case PrjConstants.typesDevice(4)
                countTail = 4
            Case PrjConstants.typesDevice(5)
                countTail = 8
            Case PrjConstants.typesDevice(6)
                countTail = 3
            Case PrjConstants.typesDevice(7)
                countTail = 6
            Case PrjConstants.typesDevice(8)
                countTail = 9
            Case Else
                countTail = 0
        End Select
        Return countTail
    End Function
    ''' <summary>
    ''' Builds the additional-parameters text in column 4 of zone row numRow. It starts with the
    ''' type-specific text read by codeZone for alarm, fire or technological zones, then appends the
    ''' SMS and relay text for any type except "Неиспользуемая". The result is always False.
    ''' </summary>
    Private Function OutAddValuesInFieldParamtrs(ByVal numRow As Integer, ByVal typeZone As String, ByVal codeZone As UInt32) As Boolean
        Dim strOutZoneParam As String = ""
        Dim iCh As Integer = 0
        Dim bCh As Byte = 0
        Dim blnPush As Boolean = False
        Dim numByte As Integer = 0
        Dim valueByte(2) As Boolean
        Dim strNumRele As String = ""
        Dim strAddParm As String = ""
        'загружаем строку из дополнительных параметров
        tableZones.Rows(numRow).Cells(4).Value = ""
        ' A type that matches none of these cases leaves strAddParm empty, so only the SMS and
        ' relay text can appear.
        Select Case typeZone
            Case "Охранная", "Охранная - Точка доступа"
                numByte = 0
                strOutZoneParam = dataIO_DB.GetAddParmsZoneAlrmForScr(codeZone)
                If strOutZoneParam IsNot Nothing Then
                    strAddParm = strOutZoneParam
                Else
                    strAddParm = ""
                End If
            Case "Пожарная"
                numByte = 2

                Dim delFire As Integer = 0
                Dim bypAuthRele As Boolean = False
                Dim bypArmDisArm As Boolean = False
                Dim bypDelayFR As Boolean = False
                strAddParm = dataIO_DB.GetAddParmsZoneFireForScr(codeZone)
                If strAddParm Is Nothing Then
                    strAddParm = ""
                End If
            Case "Технологическая"
                numByte = 3

                Dim bBypTechOFF As Boolean = False
                Dim bBypTech2sOFF As Boolean = False
                Dim bBypArmDisarm As Boolean = False

                strAddParm = dataIO_DB.GetAddParmsZoneTechForScr(codeZone)
                If strAddParm Is Nothing Then
                    strAddParm = ""
                End If
        End Select
        If typeZone <> "Неиспользуемая" Then
            strNumRele += dataIO_DB.GetSMSAndReleZone(codeZone)
            If strNumRele IsNot Nothing Then
                strAddParm += strNumRele
            End If
        End If
        tableZones.Rows(numRow).Cells(4).Value = strAddParm
        blnPush = False
        Return blnPush
    End Function
    ''' <summary>
    ''' Fills tableTel_GrpEvents from GetAllRecTablTelCalls, a two-dimensional array with at least
    ''' 14 columns per record. Records flagged true in column 13 are hidden, but at most two of
    ''' them; once two are skipped, later flagged records are shown. Example with flags T,T,T,F: the
    ''' first two are hidden and the last two are shown.
    ''' </summary>
    Private Function selectTelCalls(ByVal codeDev As String) As Boolean
        Dim itCi As Integer
        Dim itCo As Integer
        Dim countBlockTelCalls As Integer = 0
        Dim numRow As Integer = 0
        Dim outTelCalls(,) As String
        Dim flgSelectTelCalls As Boolean = False

        outTelCalls = dataIO_DB.GetAllRecTablTelCalls(codeDev)
        countBlockTelCalls = 0
        If outTelCalls(0, 0) IsNot Nothing Then
            For itCo = 0 To UBound(outTelCalls, 1)
                If outTelCalls(itCo, 13) = False Or countBlockTelCalls > 1 Then
                    ' New rows are added only while the grid has fewer than 10 rows; otherwise the
                    ' values overwrite the existing rows by index from the top.
                    If Me.tableTel_GrpEvents.RowCount < 10 Then
                        tableTel_GrpEvents.Rows.Add()
                    End If
                    tableTel_GrpEvents.Item(0, numRow).Value = outTelCalls(itCo, 0)
                    tableTel_GrpEvents.Item(1, numRow).Value = numRow + 1
                    tableTel_GrpEvents.Item(2, numRow).Value = outTelCalls(itCo, 1)
                    tableTel_GrpEvents.Item(3, numRow).Value = outTelCalls(itCo, 2)
                    tableTel_GrpEvents.Item(4, numRow).Value = outTelCalls(itCo, 3)
                    tableTel_GrpEvents.Item(5, numRow).Value = outTelCalls(itCo, 4)
                    tableTel_GrpEvents.Item(6, numRow).Value = outTelCalls(itCo, 5)
                    tableTel_GrpEvents.Item(7, numRow).Value = outTelCalls(itCo, 6)
                    tableTel_GrpEvents.Item(8, numRow).Value = outTelCalls(itCo, 7)
                    tableTel_GrpEvents.Item(9, numRow).Value = outTelCalls(itCo, 8)
                    tableTel_GrpEvents.Item(10, numRow).Value = outTelCalls(itCo, 9)
                    tableTel_GrpEvents.Item(11, numRow).Value = CBool(outTelCalls(itCo, 10))

                    ' A blank " " or a value equal to 0 in the zone-number field is shown as "0";
                    ' anything else is shown trimmed.
                    Select Case (outTelCalls(itCo, 11))
                        Case " "
                            tableTel_GrpEvents.Item(12, numRow).Value = "0"
                        Case 0
                            tableTel_GrpEvents.Item(12, numRow).Value = "0"
                        Case Else
                            tableTel_GrpEvents.Item(12, numRow).Value = Trim(outTelCalls(itCo, 11))
                    End Select
                    tableTel_GrpEvents.Item(13, numRow).Value = outTelCalls(itCo, 12)
                    tableTel_GrpEvents.Item(14, numRow).Value = outTelCalls(itCo, 13)
                    numRow = numRow + 1
                Else
                    countBlockTelCalls = countBlockTelCalls + 1
                End If
            Next itCo
        Else
            ' Answering Yes runs End, which stops the whole application at once. Answering No
            ' returns False and leaves the grid unchanged.
            If MsgBox(" Отсутствуют данные по 'Телефонам Дозвона' прибора ! Возможная причина - сбой при чтении/записи данных БД (Код прибора = " & codeDev & "). Выйти из программы?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                End
            Else
                Return False
            End If
        End If
        ' Trims the grid so that the shown rows plus the hidden ones do not exceed 10. With 10
        ' rows and 2 hidden, the loop drops rows twice (to 9, then 8). With 1 hidden it drops one
        ' row (to 9) and stops when 9+1-10 reaches 0. A row is removed only while more than 8
        ' remain, and there are at most two passes.
        If countBlockTelCalls > 2 Then countBlockTelCalls = 2
        itCi = 0
        If countBlockTelCalls > 0 Then
            While (Me.tableTel_GrpEvents.RowCount + countBlockTelCalls - 10) > 0 And itCi < 2
                If Me.tableTel_GrpEvents.RowCount > 8 Then
                    Me.tableTel_GrpEvents.Rows.Remove(Me.tableTel_GrpEvents.Rows(Me.tableTel_GrpEvents.RowCount - 1))
                End If
                itCi = itCi + 1
            End While
        End If
        ' The exception is ignored when the grid has no rows, so an empty result does not stop the
        ' reload.
        Try
            tableTel_GrpEvents.CurrentCell = tableTel_GrpEvents.Item(1, 0)
        Catch exActTelCall As Exception
        End Try
        flgSelectTelCalls = True
        ReSizeTable(True)
        Return flgSelectTelCalls
    End Function
    ''' <summary>
    ''' Fills tableDivisions for codeDev. The row count comes from CountTailDevice: devices with 6,
    ''' 8 or 9 zones get 3 divisions, and others get their zone count. Devices with 2 or 3 zones are
    ''' cut back to the first division afterwards. Example: a 3-zone device fills three rows, then
    ''' rows 2 and 1 are removed.
    ''' </summary>
    Private Function selectDivisions(ByVal addRequired As Boolean, ByVal codeDev As String) As Boolean
        Dim outDivisions(,) As String
        Dim flgSelectDivisions As Boolean = False
        Dim iD As Integer
        Dim countTailDev As Integer = 0
        Dim selectedCountRow As Integer = 0
        outDivisions = dataIO_DB.GetDivisions(codeDev)
        If outDivisions(0, 0) Is Nothing Then
            If MsgBox(" Отсутствуют данные по 'Разделам' прибора! Возможная причина - сбой при чтении/записи данных БД (Код прибора = " & codeDev & "). Выйти из программы?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                End
            Else
                Return False
            End If
        Else
            ' The device type is read from the selected tableAllDevices row, or else from its
            ' first row. With no device rows the program ends, because the division count cannot
            ' be derived.
            If tableAllDevices.SelectedRows.Count > 0 Then
                countTailDev = CountTailDevice(tableAllDevices.Item(2, tableAllDevices.SelectedRows(0).Index).Value)
            ElseIf tableAllDevices.RowCount > 0 Then
                countTailDev = CountTailDevice(tableAllDevices.Item(2, 0).Value)
            Else
                MsgBox(" Не могу отобразить таблицу Разделы, зависимую от таблицы Приборы! Выходим из программы!", MsgBoxStyle.Exclamation)
                End
            End If
            selectedCountRow = countTailDev

            If countTailDev = 6 Or (countTailDev = 9) Or (countTailDev = 8) Then
                selectedCountRow = 3
            End If
        End If
        If outDivisions IsNot Nothing Then
            For iD = 0 To selectedCountRow - 1
                If addRequired = True Or Me.tableDivisions.RowCount < 3 Then
                    tableDivisions.Rows.Add()
                End If
                Me.tableDivisions.Item(0, iD).Value = outDivisions(iD, 0)
                Me.tableDivisions.Item(1, iD).Value = iD + 1
                ' An access-point division gets only typesDivision(1) as its choice. Any other
                ' division gets entries 0, 2, 3 and 4, so the access-point type cannot be picked
                ' for an ordinary division.
                Dim tmpTypeDivision As String() = New String(0) {}
                If outDivisions(iD, 2) = "Охранный - Точка доступа" Then
                    tmpTypeDivision(0) = PrjConstants.typesDivision(1)
                Else
                    ReDim tmpTypeDivision(3)
                    tmpTypeDivision(0) = PrjConstants.typesDivision(0)
                    tmpTypeDivision(1) = PrjConstants.typesDivision(2)
                    tmpTypeDivision(2) = PrjConstants.typesDivision(3)
                    tmpTypeDivision(3) = PrjConstants.typesDivision(4)
                End If
                Dim currentRecInComboBox As Integer = 0
                If tableDivisions.CurrentRow Is Nothing Then
                    currentRecInComboBox = 0
                Else
                    currentRecInComboBox = tableDivisions.CurrentRow.Index
                End If
                CreateListTypesDivision(iD, tmpTypeDivision)
                ' A blank or missing stored type is shown as typesDivision(4), which is in the
                ' list built above for ordinary divisions.
                If outDivisions(iD, 2) = " " Or outDivisions(iD, 2) Is Nothing Then
                    Me.tableDivisions.Item(2, iD).Value = PrjConstants.typesDivision(4)
                Else
                    Me.tableDivisions.Item(2, iD).Value = outDivisions(iD, 2)
                End If
                Me.tableDivisions.Item(3, iD).Value = outDivisions(iD, 3)
                ' The key number is looked up separately by the division code in column 0, not
                ' taken from the division record.
                Me.tableDivisions.Item(4, iD).Value = dataIO_DB.GetNumKeyForDivision(outDivisions(iD, 0))
            Next
            If countTailDev = 2 Or countTailDev = 3 Then
                For iD = tableDivisions.RowCount - 1 To 1 Step -1
                    Me.tableDivisions.Rows.Remove(tableDivisions.Rows(iD))
                Next
            End If
        Else
            flgSelectDivisions = False
            Return flgSelectDivisions
        End If
        Try
            tableDivisions.CurrentCell = tableDivisions.Item(1, 0)
        Catch exAct As Exception
        End Try
        flgSelectDivisions = True
        Return flgSelectDivisions
    End Function
    ''' <summary>
    ''' Fills tableZones for codeDev with one row per zone count from CountTailDevice, then puts the
    ''' current cell in type column 2 of row numZoneRowCurr. It also sets
    ''' PrjConstants.checkPointAccess from the first zone's type, which other code reads.
    ''' </summary>
    Private Function selectZones(ByVal addRequired As Boolean, ByVal codeDev As String, ByVal numZoneRowCurr As Integer) As Boolean

        Dim outZones(,) As String
        Dim iZ As Integer
        Dim flgSelectZones As Boolean = False
        Dim countTailDev As Integer
        Dim templistNumDivForZone() As String = Nothing
        Dim tmpTypeZone() As String = New String(0) {}
        Dim posCursorAftrSort As Integer = -1
        If tableAllDevices.SelectedRows.Count > 0 Then
            countTailDev = CountTailDevice(tableAllDevices.Item(2, tableAllDevices.SelectedRows(0).Index).Value)
        ElseIf tableAllDevices.RowCount > 0 Then
            countTailDev = CountTailDevice(tableAllDevices.Item(2, 0).Value)
        Else
            MsgBox(" Не могу отобразить таблицу Зоны, зависимую от таблицы Приборы! Выходим из программы!", MsgBoxStyle.Exclamation)
            End
        End If
        outZones = dataIO_DB.GetZones1(codeDev)
        If outZones(0, 0) Is Nothing = False Then
            For iZ = 0 To countTailDev - 1
                ' Rows are added when addRequired is set or while the grid has fewer than 6 rows;
                ' otherwise existing rows are reused by index.
                If addRequired = True Or Me.tableZones.RowCount < 6 Then
                    tableZones.Rows.Add()
                End If
                Me.tableZones.Item(0, iZ).Value = outZones(iZ, 0) 'код
                Me.tableZones.Item(1, iZ).Value = iZ + 1 'Номер по порядку
                If outZones(iZ, 2) = "Охранная - Точка доступа" Then
                    ReDim tmpTypeZone(0)
                    tmpTypeZone(0) = PrjConstants.typesZone(1)
                Else
                    ReDim tmpTypeZone(3)
                    tmpTypeZone(0) = PrjConstants.typesZone(0)
                    tmpTypeZone(1) = PrjConstants.typesZone(2)
                    tmpTypeZone(2) = PrjConstants.typesZone(3)
                    tmpTypeZone(3) = PrjConstants.typesZone(4)
                End If
                CreateListTypesZone(iZ, tmpTypeZone)
                Me.tableZones.Item(2, iZ).Value = outZones(iZ, 2) 'типы

                Me.tableZones.Item(3, iZ).Value = outZones(iZ, 3) 'Названия
                ' The parameters text costs extra database reads, so it is built only while column
                ' 4 is visible.
                If tableZones.Columns(4).Visible = True Then
                    OutAddValuesInFieldParamtrs(iZ, outZones(iZ, 2), outZones(iZ, 0))
                End If


                ' The available division numbers depend on the zone type converted to its numeric
                ' code. A list with a single entry means the zone cannot be assigned, so "-" is
                ' shown instead of the stored division.
                templistNumDivForZone = GetListNumDivForZone(dataIO_DB.ConvTypeZoneTextToDig(tableZones.Item(2, iZ).Value)) 'Получить Лист номеров доступных разделов
                ListNumDivsZone(iZ, templistNumDivForZone)
                If templistNumDivForZone.Length() = 1 Then
                    tableZones.Item(5, iZ).Value = "-"
                Else
                    Me.tableZones.Item(5, iZ).Value = dataIO_DB.GetNumDivForZone(outZones(iZ, 0))
                End If
                ' The key column gets a database value only when the first eight characters of the
                ' trimmed type equal typesZone(0) and the zone code is present and at least 1;
                ' otherwise it shows "-".
                If (Mid(Trim(outZones(iZ, 2)), 1, 8) = PrjConstants.typesZone(0)) = False Or ((outZones(iZ, 0) Is Nothing) = True Or (outZones(iZ, 0) < 1) = True) Then
                    Me.tableZones.Item(6, iZ).Value = "-"
                Else
                    Me.tableZones.Item(6, iZ).Value = dataIO_DB.GetNumKeyForZone(outZones(iZ, 0))
                End If
                Me.tableZones.Item(7, iZ).Value = outZones(iZ, 7) 'Состояние
            Next
            ' Removes rows left over from a device with more zones. For example, 8 rows reloaded
            ' for a 4-zone device removes rows 7 down to 4.
            For iZ = tableZones.RowCount - 1 To countTailDev Step -1
                Me.tableZones.Rows.Remove(tableZones.Rows(iZ))
            Next
        Else
            If MsgBox(" Отсутствуют данные по зонам прибора! Возможная причина - сбой при чтении/записи данных БД (Код прибора = " & codeDev & "). Выйти из программы?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                End
            Else
                Return False
            End If
        End If
        ' If the target row does not exist, the exception skips the checkPointAccess update, so
        ' the flag keeps its previous value.
        Try
            tableZones.CurrentCell = tableZones.Item(2, numZoneRowCurr)
            If tableZones.Item(2, 0).Value = "Охранная - Точка доступа" Then
                PrjConstants.checkPointAccess = True
            Else
                PrjConstants.checkPointAccess = False
            End If
        Catch exActZone As Exception
        End Try
        flgSelectZones = True
        Return flgSelectZones
    End Function
    ''' <summary>
    ''' Reloads all three grids for a newly selected device; the order matters because CalcTypeZone
    ''' runs on the freshly filled zones. The return values are ignored, so a failed block still
    ''' continues. The tooltip is built only when the device, division, zone and phone grids all
    ''' have rows.
    ''' </summary>
    Private Sub updateAfterSelDevice(ByVal addRequired As Boolean, ByVal codeDevice As UInt32)
        selectTelCalls(codeDevice)
        selectDivisions(addRequired, codeDevice)
        selectZones(addRequired, codeDevice, 0)
        CalcTypeZone()
        If tableDivisions.RowCount > 0 Then
            tableDivisions.CurrentCell = tableDivisions.Item(2, 0)
            If tableZones.RowCount > 0 Then
                tableZones.CurrentCell = tableZones.Item(2, 0)
                If tableAllDevices.RowCount > 0 And tableTel_GrpEvents.RowCount > 0 Then
                    createToolTipText()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads divisions and zones after an edit and then restores the given current rows. These
    ''' assignments are outside any Try, so a row index past the reloaded grid raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub updAftrChngDivOrZone(ByVal addRequired As Boolean, ByVal codeDevice As UInt32, ByVal numRowDivis As Integer, ByVal numRowZone As Integer)
        selectDivisions(addRequired, codeDevice)
        selectZones(addRequired, codeDevice, 0)
        CalcTypeZone()
        tableDivisions.CurrentCell = tableDivisions.Item(2, numRowDivis)
        tableZones.CurrentCell = tableZones.Item(2, numRowZone)
    End Sub
    ''' <summary>
    ''' Zone-only version of updAftrChngDivOrZone; numRowZone must still exist after the reload, or
    ''' the assignment throws.
    ''' </summary>
    Private Sub updAftrChngZone(ByVal addRequired As Boolean, ByVal codeDevice As UInt32, ByVal numRowZone As Integer)
        selectZones(addRequired, codeDevice, 0)
        CalcTypeZone()
        tableZones.CurrentCell = tableZones.Item(2, numRowZone)
    End Sub

End Class
