' Handles the device list, its dial-out telephone table and the zone and partition tables on the
' main form. Deleting a device removes its dependent records and then the device from the
' database, drops its grid row and reloads the tables for whichever device is selected next. Row
' changes in the device grid are tracked through nTDevSelect, so dependent tables are reloaded
' only when the selected index actually changes. The telephone grid has two edit modes, one that
' reorders rows and one that edits cells; in both, on-screen changes reach the database only
' through the OK handlers, and Cancel reloads or restores. An extra-parameters dialog edits
' per-device settings and assigns up to two telephone rows to a pult, using endBttnPrsExtForm as
' the dialog's result.
Imports System.Data.OleDb

Partial Public Class mainFormVS
  Inherits System.Windows.Forms.Form

  'удаление прибора из базы
  Private Sub deleteDevice(ByVal isAllDel As Boolean)   'isAllDel - удаление всех приборов из базы
    ' Holds the device key taken from column 0 of the current row; it is passed as a string to
    ' each Del* call and as UInteger to DeleteDeviceToDB.
    Dim num_tail_type_dev As UInteger = 0
    Dim nameZone As String = ""
    Dim result As MsgBoxResult
    Dim delKeyR As UInteger = 999
    ' Exiting on an empty grid ensures CurrentRow below refers to an existing row.
    If tableAllDevices.RowCount < 1 Then
      Exit Sub
    End If
    num_tail_type_dev = CUInt(tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value)   'для индикации всех типов приборов
    ' An empty type cell (column 2) stops the method before anything is deleted.
    If tableAllDevices(2, tableAllDevices.CurrentRow.Index).Value Is Nothing Then
      Exit Sub
    End If
    ' When isAllDel is True the prompt is skipped, so a caller can delete many devices without a
    ' dialog for each; the one call shown here passes False.
    If Not isAllDel Then
      result = MsgBox("ВНИМАНИЕ!  При удалении прибора записи о 'телефонах дозвона', 'разделы' и 'зоны' прибора также будут удалены из базы и восстановить их будет невозможно!     Продолжить удаление прибора?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Внимание!")
      If result = MsgBoxResult.Cancel Then
        Exit Sub
      End If
    End If
    ' Dependent records are removed first (keys, zones, partitions, telephone calls) and the
    ' device record itself last.
    delKeyR = dataIO_DB.DelKeysDev(CStr(num_tail_type_dev))
    ' With no zone rows there is no selected zone to read, and the device is deleted all the same.
    If tableZones.RowCount > 0 Then
      nameZone = CStr(tableZones.Rows(tableZones.SelectedRows.Item(0).Index).Cells(2).Value)
      ' Mid is 1-based, so this keeps the first three characters of the trimmed text; shorter text
      ' is kept whole.
      nameZone = Mid(Trim(nameZone), 1, 3)
    End If
    delKeyR = dataIO_DB.DelZonesDev(CStr(num_tail_type_dev))
    delKeyR = dataIO_DB.DelDivisionsDev(CStr(num_tail_type_dev))
    delKeyR = dataIO_DB.DelTelCallsDev(CStr(num_tail_type_dev))
    dataIO_DB.DeleteDeviceToDB(num_tail_type_dev)
    ' The grid row is removed only after the database calls, because CurrentRow still identifies
    ' the deleted device until this line.
    tableAllDevices.Rows.Remove(tableAllDevices.CurrentRow)
    ' When rows remain, the key of the row the grid now selects drives updateAfterSelDevice, which
    ' reloads the dependent tables; with no rows left, those three tables are cleared instead.
    If tableAllDevices.Rows.Count > 0 Then
      num_tail_type_dev = CUInt(tableAllDevices.SelectedRows(0).Cells(0).Value)
      updateAfterSelDevice(False, num_tail_type_dev)
    Else
      tableTel_GrpEvents.Rows.Clear()
      tableDivisions.Rows.Clear()
      tableZones.Rows.Clear()
    End If
    ' Clamps the stored selection to the last index, e.g. 3 rows left and nTDevSelect = 3 gives 2;
    ' with no rows left it becomes -1.
    If tableAllDevices.RowCount - 1 < nTDevSelect Then nTDevSelect = tableAllDevices.RowCount - 1
    If nTDevSelect < 0 Then
      ' An index of -1 means no devices remain, so device-dependent buttons and the
      ' parameter-writing menu item are disabled.
      Me.BlockButtonForNoDevices()
      EnabledOtherTableBtn(tablDevice, False)
      ЗаписьПараметровToolStripMenuItem1.Enabled = False    'пункт меню
    End If
  End Sub

  'удаление выбранного прибора
  Private Sub btnDelDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelDevice.Click
    deleteDevice(False)    'удаление одного выбранного прибора
    ' The tables are resized after deletion, and the delete-all button is disabled once the grid
    ' is empty.
    ReSizeTable(True)
    If tableAllDevices.RowCount < 1 Then
      btnDelAllDevice.Enabled = False
      КонтрольТемпературыToolStripMenuItem1.Enabled = False  'станд.меню
    End If
  End Sub

  'проверка изменения строки и обновление таблиц
  Private Sub checkAndUpdate(ByVal isAddNewRows As Boolean)
    Dim num_tail_type_dev As UInteger = 0

    ' Acts only when the selected index differs from nTDevSelect, so repeated RowEnter events on
    ' the same row do not reload the dependent tables.
    If tableAllDevices.SelectedRows.Count > 0 AndAlso tableAllDevices.SelectedRows(0).Index <> nTDevSelect Then
      ' nTDevSelect is updated before updateAfterSelDevice runs, so that call already sees the new
      ' index.
      nTDevSelect = tableAllDevices.SelectedRows(0).Index
      num_tail_type_dev = CUInt(tableAllDevices.SelectedRows(0).Cells(0).Value)
      updateAfterSelDevice(isAddNewRows, num_tail_type_dev)
    End If
  End Sub

  ''' <summary>
  ''' Runs on each row entry in the device grid: it syncs the selection, resizes the partition and
  ''' zone tables when the device type text changes, and sets seekingLabel, two menu items and the
  ''' visibility of telephone column 12 from the numeric device type.
  ''' </summary>
  Private Sub tableAllDevices_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tableAllDevices.RowEnter
    Dim nameDevSelect As String = ""
    Dim nameDevPredv As String = ""    'предыдущее имя
    Dim num_tail As Integer = 0
    Dim typeDev As String = ""
    ' When isPressNew is True this block is skipped, nameDevSelect stays empty, and the comparison
    ' below sees a change whenever the new row has type text.
    If Not isPressNew Then
      ' Mono: выделение переходит на строку после RowEnter (в .NET - до него), а прибор
      ' здесь и в updateAfterSelDevice берётся из SelectedRows
      tableAllDevices.Rows(e.RowIndex).Selected = True
      ' nTDevSelect can point past the last row after a removal; in that case the last row's type
      ' text is used.
      If nTDevSelect > tableAllDevices.RowCount - 1 Then
        nameDevSelect = CStr(tableAllDevices.Item(2, tableAllDevices.RowCount - 1).Value)
      Else
        ' With no previous selection (-1) the handler exits before checkAndUpdate.
        If nTDevSelect < 0 Then Exit Sub
        nameDevSelect = CStr(tableAllDevices.Item(2, nTDevSelect).Value)
      End If
      ' nameDevSelect was read before this call moves nTDevSelect, so it holds the previous row's
      ' type text; the value read below holds the newly selected row's.
      checkAndUpdate(False)      'проверка изменения строки и обновление таблиц
    End If
    If nTDevSelect > tableAllDevices.RowCount - 1 Then
      nameDevPredv = CStr(tableAllDevices.Item(2, tableAllDevices.RowCount - 1).Value)
    Else
      If nTDevSelect > -1 Then nameDevPredv = CStr(tableAllDevices.Item(2, nTDevSelect).Value)
    End If
    If nameDevSelect <> nameDevPredv Then
      If isResize Then    '12-05-2017
        ReSizeTableDivisionsAndZones()    'при изменении таблицы телефонов (старр. форма)
      End If
    End If
    If Not tableAllDevices.CurrentRow Is Nothing Then
      typeDev = CStr(tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value)
      ' numOrderTypeDevice, passed into the conversion, is the value the branches below test.
      num_tail = dataIO_DB.ConvTypeDeviceTextToDig(typeDev, numOrderTypeDevice)
      ' Traced mapping: 8 or more gives "V_DM_GSM" with the menus enabled and column 12 shown; 7
      ' gives seekingLabel369BM; 4 to 6 gives seekingLabel2; 3 or less gives "V_DM_GSM" with the
      ' menus disabled and column 12 hidden.
      If numOrderTypeDevice >= 8 Then
        seekingLabel = "V_DM_GSM"
        ЖурналСобытийToolStripMenuItem.Enabled = True   'станд.меню
        КонтрольТемпературыToolStripMenuItem1.Enabled = True  'станд.меню
        tableTel_GrpEvents.Columns(12).Visible = True
      ElseIf numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9 Then
        seekingLabel = seekingLabel369BM   '22-05-2018
        ЖурналСобытийToolStripMenuItem.Enabled = True   'станд.меню
        КонтрольТемпературыToolStripMenuItem1.Enabled = True  'станд.меню
        tableTel_GrpEvents.Columns(12).Visible = True
      ElseIf numOrderTypeDevice > 3 And numOrderTypeDevice < 7 Then
        seekingLabel = seekingLabel2
        ЖурналСобытийToolStripMenuItem.Enabled = True   'станд.меню
        КонтрольТемпературыToolStripMenuItem1.Enabled = True  'станд.меню
        tableTel_GrpEvents.Columns(12).Visible = True
      Else
        seekingLabel = "V_DM_GSM"
        ЖурналСобытийToolStripMenuItem.Enabled = False  'станд меню
        КонтрольТемпературыToolStripMenuItem1.Enabled = False  'станд.меню
        tableTel_GrpEvents.Columns(12).Visible = False
      End If
    End If
  End Sub

  'изменение строки в таблице каналов дозвона - папаметры (изменение порядка) 
  Private Sub changeRecTelCall(ByVal downPress As Boolean)
    Dim accessRing As String
    Dim numZone As String
    Dim group(7) As String
    Dim maxRowIndex As Integer
    maxRowIndex = tableTel_GrpEvents.RowCount - 1
    Dim ind1 As Integer
    Dim ind2 As Integer
    Dim Abonents As String
    Dim prolongCall As String
    Dim typeTel As String
    With tableTel_GrpEvents
      ind1 = .SelectedRows(0).Index
      If downPress Then
        ' Moving the last row down or the first row up returns without any change.
        If ind1 = maxRowIndex Then Exit Sub    '18-04-2018
        ind2 = ind1 + 1
      Else
        If ind1 = 0 Then Exit Sub    '18-04-2018
        ind2 = ind1 - 1
      End If
      accessRing = CStr(.Rows(ind1).Cells(0).Value)
      numZone = CStr(.Rows(ind1).Cells(2).Value)
      prolongCall = CStr(.Rows(ind1).Cells(11).Value)
      For ind = 0 To 7
        ' indGrTelCall maps group positions 0..7 to their column indexes in the grid.
        group(ind) = CStr(.Rows(ind1).Cells(indGrTelCall(ind)).Value)
      Next
      Abonents = CStr(.Rows(ind1).Cells(13).Value)
      typeTel = CStr(.Rows(ind1).Cells(12).Value)
      .Rows(ind1).Cells(0).Value = .Rows(ind2).Cells(0).Value
      .Rows(ind1).Cells(2).Value = .Rows(ind2).Cells(2).Value
      .Rows(ind1).Cells(11).Value = .Rows(ind2).Cells(11).Value
      For ind = 0 To 7
        .Rows(ind1).Cells(indGrTelCall(ind)).Value = .Rows(ind2).Cells(indGrTelCall(ind)).Value
      Next
      .Rows(ind1).Cells(13).Value = .Rows(ind2).Cells(13).Value  'абоненты
      .Rows(ind1).Cells(12).Value = .Rows(ind2).Cells(12).Value

      .Rows(ind2).Cells(0).Value = accessRing
      .Rows(ind2).Cells(2).Value = numZone
      ' prolongCall was saved as text, so it is converted back to Boolean for the check-box
      ' column.
      .Rows(ind2).Cells(11).Value = CBool(prolongCall)
      For ind = 0 To 7
        .Rows(ind2).Cells(indGrTelCall(ind)).Value = group(ind)
      Next
      .Rows(ind2).Cells(13).Value = Abonents  'абоненты
      .Rows(ind2).Cells(12).Value = typeTel
      ' The selection follows the moved record, so pressing the button again keeps moving the same
      ' record.
      .Rows(ind1).Selected = False
      .Rows(ind2).Selected = True
    End With
  End Sub

  'изменение строки в таблице каналов дозвона - кнопка изменение порядка
  Private Sub moveRecTelCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles moveRecTelCall.Click
    ' Enters reorder mode: other tables' buttons and the cell-edit panel are disabled, and only
    ' up, down, OK and cancel remain active.
    EnabledOtherTableBtn(moveRecTelCall_, False)
    isExitEditRowT = False
    moveRecTelCall.Enabled = False
    cancelMoveRecTelCall.Enabled = True
    okMoveRecTelCall.Enabled = True
    upRecTel.Enabled = True
    downRecTel.Enabled = True
    panelChangeTelCall.Enabled = False
  End Sub

  'изменение строки в таблице каналов дозвона - кнопка выход
  Private Sub cancelMoveRecTelCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelMoveRecTelCall.Click
    ' Cancel restores the button states and reloads the telephone rows from the database, which
    ' discards any swaps made on screen.
    tableTel_GrpEvents.Enabled = True
    moveRecTelCall.Enabled = True
    cancelMoveRecTelCall.Enabled = False
    okMoveRecTelCall.Enabled = False
    upRecTel.Enabled = False
    downRecTel.Enabled = False
    panelChangeTelCall.Enabled = True
    ' The device key comes from column 0 of the current device row.
    Dim num_tail As Integer = tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value
    selectTelCalls(CStr(num_tail))
    EnabledOtherTableBtn(tablTelCalls, True)
  End Sub

  'изменение строки в таблице каналов дозвона - кнопка сохранить
  Private Sub okMoveRecTelCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okMoveRecTelCall.Click
    Dim svNumTeleph As String
    Dim svAccessRing As String
    Dim RowCount As Integer
    Dim OleDbCmdTel As New OleDbCommand
    RowCount = tableTel_GrpEvents.RowCount
    tableTel_GrpEvents.Enabled = True
    moveRecTelCall.Enabled = True
    cancelMoveRecTelCall.Enabled = False
    okMoveRecTelCall.Enabled = False
    upRecTel.Enabled = False
    downRecTel.Enabled = False
    panelChangeTelCall.Enabled = True
    ' Only here does the new order reach the database: each row's column 0 is written through
    ' UpdOrderInTelCalls, keyed by its column 1.
    For ind = 0 To RowCount - 1
      svNumTeleph = CStr(tableTel_GrpEvents.Rows(ind).Cells(1).Value)    'номер телефона   
      svAccessRing = CStr(tableTel_GrpEvents.Rows(ind).Cells(0).Value)   'порядок обхода
      dataIO_DB.UpdOrderInTelCalls(svAccessRing, svNumTeleph)
    Next
    EnabledOtherTableBtn(tablTelCalls, True)

  End Sub

  'изменение строки в таблице каналов дозвона - кнопка вверх
  Private Sub upRecTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upRecTel.Click
    changeRecTelCall(False)
  End Sub

  'изменение строки в таблице каналов дозвона - кнопка вниз
  Private Sub downRecTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downRecTel.Click
    changeRecTelCall(True)

  End Sub

  'при изменении строки в таблице каналов дозвона - изменение стиля выпадающего списка
  Private Sub changeStyleDGCombColmn(ByVal styleCell As DataGridViewComboBoxDisplayStyle, ByVal styleCellPopup As FlatStyle)
    ' Switches the eight group columns and the numZone column together, so all drop-downs in the
    ' telephone grid share one look; edit mode uses ComboBox with Popup.
    Group1.DisplayStyle = styleCell
    Group2.DisplayStyle = styleCell
    Group3.DisplayStyle = styleCell
    Group4.DisplayStyle = styleCell
    Group5.DisplayStyle = styleCell
    Group6.DisplayStyle = styleCell
    Group7.DisplayStyle = styleCell
    Group8.DisplayStyle = styleCell
    numZone.DisplayStyle = styleCell
    Group1.FlatStyle = styleCellPopup
    Group2.FlatStyle = styleCellPopup
    Group3.FlatStyle = styleCellPopup
    Group4.FlatStyle = styleCellPopup
    Group5.FlatStyle = styleCellPopup
    Group6.FlatStyle = styleCellPopup
    Group7.FlatStyle = styleCellPopup
    Group8.FlatStyle = styleCellPopup
    numZone.FlatStyle = styleCellPopup
  End Sub

  'при изменении строки в таблице каналов дозвона - нажатие кнопки изменить
  Private Sub btnChgTelDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChgTelDev.Click
    ' Enters cell-edit mode for the telephone grid. The zone count sets the size of the zone list
    ' offered in each row.
    Dim tableCountRow As Object = tableZones.RowCount
    Dim indRowColum As Integer = 0
    Dim isReadOnly As Boolean
    Dim listZones() As String
    Dim maxIndex As Integer = 0
    isExitEditRowT = False
    isReadOnly = tableTel_GrpEvents.SelectedRows.IsReadOnly
    panelMoveTelCall.Enabled = False
    btnCancelTelDev.Enabled = True
    btnOkTelDev.Enabled = True
    btnChgTelDev.Enabled = False
    btnDelTelDev.Enabled = False
    EnabledOtherTableBtn(tablTelCalls, False)
    tableTel_GrpEvents.CurrentCell = tableTel_GrpEvents(tableTel_GrpEvents.CurrentCell.ColumnIndex, tableTel_GrpEvents.CurrentRow.Index)
    Dim svIndColumn As Integer = tableTel_GrpEvents.CurrentCell.ColumnIndex
    tableTel_GrpEvents.BeginEdit(True)
    maxIndex = CInt(tableCountRow)
    ' listZones gets maxIndex + 1 slots: "-" first, then "1" to maxIndex; e.g. 4 zone rows give
    ' "-", "1", "2", "3", "4".
    ReDim listZones(maxIndex)
    ' Copies each row's values into recTablAllTelCalls at the same index (number from column 2,
    ' groups, prolong flag, subscribers from column 13, column 12 into numZone) and assigns that
    ' row's zone list.
    Do While (indRowColum < tableTel_GrpEvents.RowCount)
      recTablAllTelCalls(indRowColum).numTel = CStr(tableTel_GrpEvents(2, indRowColum).Value)
      ' The group array is re-created for each record, with eight slots (0..7).
      ReDim recTablAllTelCalls(indRowColum).group(7)
      For ind = 0 To 7
        recTablAllTelCalls(indRowColum).group(ind) = CChar(tableTel_GrpEvents(indGrTelCall(ind), indRowColum).Value)
      Next
      recTablAllTelCalls(indRowColum).prolongTCall = CBool(tableTel_GrpEvents(11, indRowColum).Value)  'продолжать дозвон
      recTablAllTelCalls(indRowColum).abonent = CStr(tableTel_GrpEvents(13, indRowColum).Value)
      recTablAllTelCalls(indRowColum).numZone = CStr(tableTel_GrpEvents(12, indRowColum).Value)

      listZones(0) = "-"
      For ind = 1 To maxIndex
        listZones(ind) = CStr(ind)
      Next
      Call ListNumZoneForTelephCall(indRowColum, listZones)
      indRowColum += 1
    Loop

    tableTel_GrpEvents.ReadOnly = False
    ' Mono хранит ReadOnly столбцов, заданный дизайнером при таблице "только чтение" (.NET его не сохраняет)
    For Each colTel As DataGridViewColumn In tableTel_GrpEvents.Columns
      colTel.ReadOnly = False
    Next
    ' After every column is unlocked, column 1 is locked again, and the save handler uses it as
    ' the key.
    tableTel_GrpEvents.Columns(1).ReadOnly = True
    tableTel_GrpEvents.CurrentCell = tableTel_GrpEvents(2, tableTel_GrpEvents.CurrentRow.Index)
    Call changeStyleDGCombColmn(DataGridViewComboBoxDisplayStyle.ComboBox, FlatStyle.Popup)
    ListNumZoneForAllTelCall(listZones)
    tableTel_GrpEvents.CurrentCell = tableTel_GrpEvents(svIndColumn, tableTel_GrpEvents.CurrentRow.Index)
    tableTel_GrpEvents.BeginEdit(True)
  End Sub

  ''' <summary>
  ''' Returns the index of the first row whose column 0 equals IDTeleph, or -111 when the table is
  ''' empty or nothing matches; e.g. column 0 values 5, 7, 9 and ID 7 give 1.
  ''' </summary>
  Public Function FindNumStrTelephona(ByVal tableTeleph As DataGridView, ByVal IDTeleph As Integer) As Integer
    FindNumStrTelephona = -111
    If tableTeleph.RowCount > 0 Then
      For indR = 0 To tableTeleph.RowCount - 1
        ' The cell value is an Object, so VB compares it with the integer at run time.
        If tableTeleph(0, indR).Value = IDTeleph Then
          FindNumStrTelephona = indR
          Exit Function
        End If
      Next indR
    Else
      Return -111
    End If
    Return FindNumStrTelephona
  End Function

  ''' <summary>
  ''' Loads the device's extra parameters into the dialog and collects up to two telephone row keys
  ''' for the pult in numPhoneForPult. After the dialog closes with result 2, it saves the
  ''' parameters and pult numbers and then refreshes the telephone grid.
  ''' </summary>
  Private Sub btnExtraDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtraDev.Click
    Dim curIdDev As Integer
    Dim pultID As Integer
    Dim isVet50GSM As Boolean = False
    Dim numPhoneForPult() As Integer
    Dim addParamsOfDev() As String
    Dim numTelForPult1DB As String    '06.09.2019 
    Dim numTelForPult2DB As String    '06.09.2019 
    Dim extraParams As New extraParmTelCallDev       '11-03-2018
    Dim num_tail_type_dev As Integer = 0  '11-03-2018
    Dim uSSD_Copy As String = ""    '30-08-2018

    Dim yesInputRing As Boolean = False    '11-03-2018
    Dim valueRepeatRings As Integer = 0    '11-03-2018
    Dim valueRepeatPasswd As String = ""    '11-03-2018
    Dim valueTransMints As Integer = 0    '11-03-2018
    Dim typeDev As String = ""    '.01.07

    Dim numDigitTeleph As String
    Dim numRecChange As Integer = 0
    ' ReDim to -1 leaves an empty array, so Length counts the collected pult rows; each ReDim
    ' Preserve below adds one slot.
    ReDim numPhoneForPult(-1)
    numPhoneOfPult = 0
    '11-03-2018
    curIdDev = tableAllDevices(0, nTDevSelect).Value
    addParamsOfDev = dataIO_DB.GetAddParams1OfDev(curIdDev)
    If Not addParamsOfDev Is Nothing Then
      ' Fields of the returned array: 0 = incoming-ring flag, 1 = repeat rings, 2 = password
      ' (shown in both password boxes), 3 = transmission minutes, 4 = USSD text.
      extraParams.yesInputRing.Checked = CBool(addParamsOfDev(0))
      extraParams.valueRepeatRings.Text = CInt(addParamsOfDev(1))    '23-01-2018
      extraParams.valuePassword.Text = addParamsOfDev(2)
      extraParams.valueRepeatPasswd.Text = addParamsOfDev(2)   '16-04-2018
      passwordDeviceInDB = addParamsOfDev(2)
      extraParams.uSSD.Text = addParamsOfDev(4)      '30-08-2018
    End If
    typeDev = CStr(tableAllDevices(2, tableAllDevices.SelectedRows(0).Index).Value)    '.01.07
    extraParams.valueTransMints.Value = 0    '12-03-2018
    dataIO_DB.ConvTypeDeviceTextToDig(typeDev, num_tail_type_dev)    '.01.07
    ' And binds tighter than Or, so the test is (4..6) or (7..9), meaning types 4 through 9; e.g.
    ' 3 fails and 9 passes.
    If num_tail_type_dev > 3 And num_tail_type_dev < 7 Or num_tail_type_dev >= 7 And num_tail_type_dev <= 9 Then     '22-05-2018
      extraParams.grpTransmission2.Enabled = True    '12-03-2018
      If Not addParamsOfDev Is Nothing Then extraParams.valueTransMints.Value = CDec(addParamsOfDev(3))     '14-03-2018
    Else
      extraParams.grpTransmission2.Enabled = False   '14-03-2018
    End If
    ' numRecChange is tested afterwards as the number of pult phones already stored (0, 1 or 2);
    ' in each row of the result, column 0 is the row key and column 1 is the phone text.
    Dim numTelSecondPult(,) As String = dataIO_DB.GetTelForPult(curIdDev, numRecChange)   '28-08-2018
    If numRecChange > 0 Then
      numPhoneOfPult += 1
      extraParams.telForPult1.Text = numTelSecondPult(0, 1)
      ReDim Preserve numPhoneForPult(numPhoneForPult.Length)    '28-08-2018
      numPhoneForPult(numPhoneForPult.Length - 1) = CInt(numTelSecondPult(0, 0))    '28-08-2018
      If numRecChange = 2 Then    '28-08-2018
        extraParams.telForPult2.Text = numTelSecondPult(1, 1)
        numPhoneOfPult += 1
        ReDim Preserve numPhoneForPult(numPhoneForPult.Length)    '28-08-2018
        numPhoneForPult(numPhoneForPult.Length - 1) = CInt(numTelSecondPult(1, 0))    '28-08-2018
      End If
    End If
    '26.07.2018
    typeMassage = freeTel
    If num_tail_type_dev > 3 And num_tail_type_dev < 7 Or num_tail_type_dev >= 7 And num_tail_type_dev <= 9 Then     '22-05-2018
      If numPhoneOfPult < 2 Then
        ' Free rows are those whose column 2 is empty or "-". Their keys are appended until two
        ' keys exist; e.g. one stored pult phone plus free rows at indices 2 and 5 adds only row
        ' 2's key.
        For ind = 0 To tableTel_GrpEvents.RowCount - 1    'цикл перебора строк таблицы телефонов дозвона (для прибора по num_tail_type_dev) '24-05-2018
          numDigitTeleph = Trim(CStr(tableTel_GrpEvents(2, ind).Value))    'чтение значения: столбоц[2], строка[ind](номер телефона)
          If numDigitTeleph = "" OrElse numDigitTeleph = "-" Then
            ReDim Preserve numPhoneForPult(numPhoneForPult.Length)    '28-08-2018
            numPhoneForPult(numPhoneForPult.Length - 1) = CInt(tableTel_GrpEvents(0, ind).Value)    '12-01-2018 [0]-номер строки таблицы
            ' The free row's key is also stored in numTelSecondPult at position numPhoneOfPult, so
            ' the unlink calls below can find it.
            numTelSecondPult(numPhoneOfPult, 0) = CStr(numPhoneForPult((numPhoneForPult.Length - 1)))     '28-08-2018
            numPhoneOfPult += 1
            If numPhoneForPult.Length = 2 Then Exit For     '14-02-2018
          End If
        Next
        ' No free row hides the pult panel; exactly one hides the second phone box. typeMassage
        ' records which case applies.
        If numPhoneOfPult = 0 Then
          typeMassage = notTelForPult    'нет свободных строк в таблице
          extraParams.Panel1.Visible = False
        ElseIf numPhoneOfPult = 1 Then
          extraParams.telForPult2.Visible = False
          typeMassage = onlyOneTelForPult    'в таблице свободна только одна строка
        End If
      End If
    Else
      extraParams.messageWarning.Visible = False
      extraParams.Panel1.Visible = False
    End If
    numRecChange = 0    '.01.07
    ' endBttnPrsExtForm is reset before the dialog is shown; only a value of 2 after it closes
    ' leads to saving.
    endBttnPrsExtForm = -1
    extraParams.ShowDialog()
    If endBttnPrsExtForm = 2 Then
      yesInputRing = extraParams.yesInputRing.Checked    '11-03-2018
      valueRepeatRings = CInt(extraParams.valueRepeatRings.Text)    '11-03-2018
      valueRepeatPasswd = extraParams.valueRepeatPasswd.Text    '11-03-2018
      uSSD_Copy = extraParams.uSSD.Text    '30-08-2018
      valueTransMints = extraParams.valueTransMints.Value    '12-03-2018
      dataIO_DB.UpdateDeviceAdditnlParms(CUInt(curIdDev), yesInputRing, CUInt(valueRepeatRings), valueRepeatPasswd, valueTransMints, uSSD_Copy)     '30-08-2018
      '****************************************** 26.08.2019 *******************************************
      numTelForPult1DB = extraParams.telForPult1.Text    '06.09.2019  
      numTelForPult2DB = extraParams.telForPult2.Text    '06.09.2019  
      isVet50GSM = extraParams.isVetta50GSM.Checked    '05.09.2019 проверка: устройство входит в список приборов для пультового мониторинга
      ' Checked: the first pult key gets phone 1 (or is cleared), and the second key is handled
      ' only when numTelSecondPult(1, 0) is nonzero. Unchecked: both stored pult rows are
      ' unlinked.
      If isVet50GSM Then    '25.10.20 ONLY Vetta50GSM   
        If numPhoneForPult.Length = 0 Then    '25.08.2019
          MsgBox("Внимание! Параметр 'numPhoneForPult' имеет неопределен. аварийно завершаем процедуру 'btnExtraDev_Click'.", MsgBoxStyle.Critical, "")
          Exit Sub
        Else
          pultID = numPhoneForPult(0)
        End If
        If Trim(numTelForPult1DB) = "" Then         '26.08.2019
          ' Empty text clears the row with the False flag; otherwise only the digits of the
          ' entered text are stored, with True.
          dataIO_DB.UpdateTelephForPult(pultID, "", False)   '26.08.2019 количество изменений записей в базу телефонов
        Else
          dataIO_DB.UpdateTelephForPult(pultID, dataIO_DB.GetOnlyDigitInStr(numTelForPult1DB), True)   '26.08.2019 количество изменений записей в базу телефонов
          numRecChange = 1    '26.08.2019
        End If
        If numTelSecondPult(1, 0) <> 0 Then    '16-04-2018
          If Not Trim(numTelForPult2DB) = "" And numPhoneForPult.Length = 2 Then    '28.08.2019
            pultID = numPhoneForPult(1)
            dataIO_DB.UpdateTelephForPult(pultID, dataIO_DB.GetOnlyDigitInStr(numTelForPult2DB), True)        '26.08.2019 количество изменений записей в базу телефонов
            numRecChange = 2    '26.08.2019
          End If
          If Trim(numTelForPult2DB) = "" And tableTel_GrpEvents.RowCount = 8 Then    '04.09.2019
            pultID = numPhoneForPult(1)    '06.09.2019
            dataIO_DB.UpdNotLinkTelphPult(CUInt(curIdDev), CUInt(numTelSecondPult(1, 0)))    '18-04-2018
          End If
        End If
      Else
        dataIO_DB.UpdNotLinkTelphPult(CUInt(curIdDev), CUInt(numTelSecondPult(0, 0)))  '04.09.2019 удаление на пульте
        dataIO_DB.UpdNotLinkTelphPult(CUInt(curIdDev), CUInt(numTelSecondPult(1, 0)))  '04.09.2019 удаление на пульте
      End If
      Dim numIzmenenTeleph As Integer = 0
      ' The row count plus the number of pult records written decides the refresh: above 10, the
      ' rows found for the pult keys are removed from the grid, e.g. 10 rows + 1 gives 11 and the
      ' row of numPhoneForPult(0) is removed; otherwise the whole table is reloaded.
      numIzmenenTeleph = tableTel_GrpEvents.RowCount + numRecChange
      If numIzmenenTeleph > 10 Then    '25.08.2019
        ' The loop counts down from numRecChange to 1, so the second pult key is handled before
        ' the first.
        For indNumTeleph = numRecChange To 1 Step -1
          Dim numStrTeleph As Integer = 0
          numStrTeleph = FindNumStrTelephona(tableTel_GrpEvents, numPhoneForPult(indNumTeleph - 1))    'удалённый или отредактированный номер телефона дополнительного пульта мониторинга для Vetta50GSM
          If numStrTeleph >= 0 Then
            tableTel_GrpEvents.Rows.RemoveAt(numStrTeleph)
          End If
        Next
      Else
        selectTelCalls(CStr(curIdDev))
      End If
      ReSizeTable(True) '11-03-2018
    End If
  End Sub

  ''' <summary>
  ''' The record is blanked, not removed: the database row is updated with placeholder values and
  ''' the grid row stays, with column 2 and columns 3..10 set to "-", the prolong flag cleared,
  ''' subscribers emptied and column 12 set to "-".
  ''' </summary>
  Private Sub btnDelTelDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTelDev.Click
    Dim result As MsgBoxResult
    Dim num_tail As Integer
    Dim accessRing As Integer
    Dim noValue As String = ""
    Dim abonent As String = ""
    Dim zeroValue As String = ""
    Dim groupSelect(7) As Char
    Dim prolongTelCall As Boolean = False

    result = MsgBox("ВНИМАНИЕ!  При удалении записи, данные: 'номер телефона', 'группы событий' и признак 'продолжать дозвон' будут удалены из базы и восстановить их будет невозможно!     Продолжить удаление записи?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Внимание!")
    If result = MsgBoxResult.Cancel Then
      Exit Sub
    End If
    ' The record is keyed by device (column 0) and access order (column 1) of the current
    ' telephone row.
    num_tail = tableTel_GrpEvents(0, tableTel_GrpEvents.CurrentRow.Index).Value   'ключ прибора - номер прибора 
    accessRing = tableTel_GrpEvents(1, tableTel_GrpEvents.CurrentRow.Index).Value   'ключ телефона - порядок обхода 
    noValue = "-"
    For ind = 0 To 7
      groupSelect(ind) = "-"c
    Next
    prolongTelCall = False
    abonent = " "
    zeroValue = "0"
    dataIO_DB.UpdateTelCallsToDB(CUInt(num_tail), CUInt(accessRing), noValue, noValue, groupSelect, prolongTelCall, abonent, zeroValue)
    tableTel_GrpEvents(2, tableTel_GrpEvents.CurrentRow.Index).Value = "-"    'номер телефона      
    For ind = 3 To 10
      tableTel_GrpEvents(ind, tableTel_GrpEvents.CurrentRow.Index).Value = "-"
    Next
    tableTel_GrpEvents(11, tableTel_GrpEvents.CurrentRow.Index).Value = False    'продолжить дозвон
    tableTel_GrpEvents(13, tableTel_GrpEvents.CurrentRow.Index).Value = ""    'абоненты
    tableTel_GrpEvents(12, tableTel_GrpEvents.CurrentRow.Index).Value = "-"    'тип контакта
  End Sub

  ''' <summary>
  ''' Returns False only when the user cancels the shrink prompt; otherwise True. When the old count
  ''' is larger, grid rows beyond the new count are removed from the zone and partition tables, and
  ''' the database is left unchanged here.
  ''' </summary>
  Private Function IsChangeTypeDev(ByVal numTailNewDev As UInteger, ByVal numTailOldDev As UInteger) As Boolean    'уменьшение (изменение назначение пульта под другой тип прибора(вообще под другого производителя)
    IsChangeTypeDev = False
    Dim maxIndex As Integer
    If numTailOldDev > numTailNewDev Then
      Dim result = MsgBox("ВНИМАНИЕ!  При смене типа прибора, на меньшее число шлейфов, часть его параметров будут удалены из базы и восстановить их будет невозможно!     Продолжить смену типа прибора?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Внимание!")
      If result = MsgBoxResult.Cancel Then
        Return IsChangeTypeDev
      End If
      maxIndex = tableZones.RowCount
      ' Removing from the end keeps the remaining indexes valid; e.g. 8 zone rows and a new count
      ' of 4 removes indexes 7 down to 4.
      For indZone As Integer = maxIndex To numTailNewDev + 1 Step -1   'удаление из таблицы зон только строка (не из базы данных зон)
        tableZones.Rows.Remove(tableZones.Rows(indZone - 1))
      Next
      ' Partition rows are trimmed from index 3 down to the new count; e.g. a new count of 2
      ' removes indexes 3 and 2, and a new count of 4 or more removes none.
      For indZone As Integer = 4 To numTailNewDev + 1 Step -1   'удаление из таблицы разделов только строка (не из базы данных разделов)
        tableDivisions.Rows.Remove(tableDivisions.Rows(indZone - 1))
      Next
    End If
    Return True
  End Function

  ''' <summary>
  ''' Works only in zone-edit state (btnNewChgZone disabled and zone panel enabled). It rebuilds the
  ''' partition list of the current zone row only when its type text differs from
  ''' previousValueTypeZone.
  ''' </summary>
  Private Sub ChngListDivForChngTypeZone()      '19-03-2018 при изменении типа зоны - изменение в листе разделов только этой строки таблицы зон(на num_tail строки из таблицы разделов
    Dim strTypeZone As String = ""   '21.02.2018 
    Dim listAdd() As String
    Dim numZone As Integer = 0
    If Not btnNewChgZone.Enabled And SplitVtlDivisionZones.Panel2.Enabled Then     '30-04-2018
      Dim indexTypeZone As Integer = 0    '19-03-2018
      If tableDivisions.CurrentRow Is Nothing Then   '09.01.2019
        indexTypeZone = 0
      Else
        indexTypeZone = tableZones.CurrentRow.Index
      End If
      ' The zone type text comes from column 2 of the chosen row and is converted to a number,
      ' which selects the partition list.
      strTypeZone = CStr(tableZones(2, indexTypeZone).Value)
      numZone = dataIO_DB.ConvTypeZoneTextToDig(strTypeZone)
      If strTypeZone <> previousValueTypeZone Then
        listAdd = GetListNumDivForZone(numZone)
        ListNumDivsZone(tableZones.CurrentRow.Index, listAdd)
      End If
      ' The type is remembered so that later value changes on the same type do not rebuild the
      ' list again.
      previousValueTypeZone = strTypeZone
    End If
  End Sub

  ''' <summary>
  ''' Handling the event with an empty body keeps the grid from showing its default data-error
  ''' dialog.
  ''' </summary>
  Private Sub tableZones_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles tableZones.DataError
  End Sub

  Private Sub tableZones_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tableZones.CellValueChanged
    ChngListDivForChngTypeZone()      '19-03-2018 при изменении типа зоны - изменение в листе разделов только этой строки таблицы зон(на num_tail строки из таблицы разделов
  End Sub

  ''' <summary>
  ''' While zones are being edited, isExitEditRowZ set to True cancels leaving the row, so the
  ''' edited row stays current.
  ''' </summary>
  Private Sub tableZones_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles tableZones.RowValidating
    If Not btnNewChgZone.Enabled And SplitVtlDivisionZones.Panel2.Enabled Then     '30-04-2018
      e.Cancel = isExitEditRowZ
    End If
  End Sub

  ''' <summary>
  ''' Acts only in edit mode: it restores four cells of the current zone row from recTabZones, makes
  ''' the grid read-only again and clears isExitEditRowZ so rows can be left, then recalculates zone
  ''' types.
  ''' </summary>
  Private Sub btnCancelZone_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancelZone.MouseDown
    If Not btnNewChgZone.Enabled Then
      btnCancelZone.Enabled = False
      btnOkZone.Enabled = False
      btnNewChgZone.Enabled = True
      ' Columns 2, 3, 5 and 7 are restored from recTabZones slots 0, 1, 2 ("0" - no partition, "-")
      ' and 3.
      tableZones(2, tableZones.CurrentRow.Index).Value = recTabZones(0)
      tableZones(3, tableZones.CurrentRow.Index).Value = recTabZones(1)
      tableZones(5, tableZones.CurrentRow.Index).Value = IIf(recTabZones(2) = "0", "-", recTabZones(2))
      tableZones(7, tableZones.CurrentRow.Index).Value = recTabZones(3)
      tableZones.ReadOnly = True
      EnabledOtherTableBtn(tablZones, True)
      isExitEditRowZ = False
      CalcTypeZone()          '.01.07
    End If
  End Sub

  'выбор типа зоны
  Private Sub EnabledBtnKeyExtra(ByVal typeZone As String)     '30-05-2018(сигнатура)
    ' Only the first eight characters of the trimmed type are compared, so any type text beginning
    ' with that word triggers CalcTypeZone and other types do nothing.
    If Mid(Trim(typeZone), 1, 8) = "Охранная" Then
      CalcTypeZone()          '.01.07
    End If
  End Sub

End Class
