' Manages the key grid keysZone for one device: it lists the keys, and it adds, edits and deletes
' rows of the Ключи table through workWithDB. A new key can be added in three ways: by typing its
' ID, by typing a code that is turned into a portal code, or by touching keys to the device
' reader. newKey_Click offers the three input buttons, and each one appends a grid row and sets
' the mode flags. okEditKey_MouseDown reads those flags to validate the row and then INSERT or
' UPDATE it, while cancelEditKey_MouseDown uses them to remove the added rows or restore saved
' values. Grid columns hold, in order: key code, system number, device number, owner, type text,
' key ID and portal code. Device reading goes through files in the device root: a START-TM file,
' the fileTMCode file that holds the ID, and a STOP-TM file.
Imports System.IO
Imports System.Text

''' <summary>
''' The form's name shadows System.Windows.Forms.Keys, which is why Keys_KeyDown writes that enum
''' out in full.
''' </summary>
Public Class Keys
    ''' <summary>
    ''' A two-dimensional array indexed (field, row), whose fields map to grid columns 0–5;
    ''' FillGridFromKeysCtrl copies it into the grid.
    ''' </summary>
    Private keysCtrl(,) As String
    Private keysPA(,) As String
    ''' <summary>
    ''' Number of grid rows that existed before a device reading started; okEditKey_MouseDown moves
    ''' to this row index, which is the first row added by the reading.
    ''' </summary>
    Private countKeyWas As Integer = 0
    ''' <summary>
    ''' False only in portal-code mode (inputCodePortal_Click). In that mode okEditKey_MouseDown
    ''' accepts digits only and converts the entry with transCodePortal.
    ''' </summary>
    Private isPressBtnInput As Boolean = True
    Protected dataIO_DB As workWithDB = Nothing
    ''' <summary>
    ''' True from newKey_Click until the edit ends; it makes okEditKey_MouseDown INSERT rows, and
    ''' cancelEditKey_MouseDown remove them, instead of working on an existing row.
    ''' </summary>
    Private isPressNewKey As Boolean
    ''' <summary>
    ''' In practice, the count of rows visible under the current type filter; the next new row gets
    ''' this value plus 1 as its system number.
    ''' </summary>
    Private maxOrdNumRowOnScreen As Integer = 0 ' макс. порядк. номер из строк на экране 
    ''' <summary>
    ''' Row that was selected when newKey was pressed, so that cancelling can return the current
    ''' cell to it.
    ''' </summary>
    Dim nTKeySelect As Integer = 0
    Private maxNumInDev As Integer = 0
    ''' <summary>
    ''' Set by the manual and portal-code inputs so that cancel removes the single row those inputs
    ''' appended.
    ''' </summary>
    Private isPressInput As Boolean
    ''' <summary>
    ''' Owner (index 0) and ID (index 1) of the row being changed. They are used to restore the row
    ''' on cancel, to skip an UPDATE when nothing changed, and to allow the row's own ID in the
    ''' duplicate check.
    ''' </summary>
    Private recTablKeys(1) As String
    ''' <summary>
    ''' While this is True and an edit is in progress, keysZone_RowValidating cancels every attempt
    ''' to leave the current row. Code that moves the current cell itself sets it to False first.
    ''' </summary>
    Dim isExitEditRowK As Boolean = False
    ''' <summary>
    ''' Device code that every key query here uses to limit the search to zones of this device.
    ''' </summary>
    Public codeDev As Integer
    ''' <summary>
    ''' Records which input path started the edit (one of the four constants below), or 0 after a
    ''' cancel; okEditKey_MouseDown applies the length check only for pressInput and pressChange.
    ''' </summary>
    Dim attribPressInputOrCodePortal As Integer = 0
    Const pressInput As Integer = 1
    Const pressChange As Integer = 10
    Const pressCodePortal As Integer = 20
    Const pressInputViaDevice As Integer = 30
    ''' <summary>
    ''' First grid row index that the pending save covers: the first row added by device reading, or
    ''' the current row for the other modes.
    ''' </summary>
    Dim numKeyInTable As Integer = 0
    ''' <summary>
    ''' True during device reading; it makes save start at numKeyInTable and cancel remove every row
    ''' from there to the end.
    ''' </summary>
    Dim isInputKeyViaDev As Boolean = False


    Public Sub inputValueKey_Click(sender As Object, e As EventArgs)
        Me.readValueKey.Enabled = False

    End Sub

    ''' <summary>
    ''' Only hides the three input buttons; it leaves grid rows and mode flags unchanged, unlike
    ''' cancelEditKey_MouseDown.
    ''' </summary>
    Public Sub cancelEditKey_Click(sender As Object, e As EventArgs)

        inputValueKey.Visible = False
        readValueKey.Visible = False
        inputCodePortal.Visible = False

    End Sub


    ''' <summary>
    ''' Resets the mode flags and opens the database helper. When the type group is shown, it hides
    ''' access-point rows so only control keys are listed, and it takes the largest device number in
    ''' column 2. Otherwise every row counts.
    ''' </summary>
    Public Sub Keys_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i, j As Integer
        countKeyWas = 0
        endBttnPrsExtForm = 0 ' не будет проверки
        isInputKeyViaDev = False
        isPressInput = False
        isPressNewKey = False

        dataIO_DB = New workWithDB(connProviderConfig)

        maxOrdNumRowOnScreen = 0
        maxNumInDev = 0
        If grpTypeKey.Visible Then
            For i = 0 To (keysZone.RowCount - 1) Step 1
                If keysZone.Item(2, i).Value > maxNumInDev Then maxNumInDev = keysZone.Item(2, i).Value
                ' A row is an access point when column 4 holds "Точка Доступа"; only the other
                ' rows add to the visible count.
                If keysZone.Item(4, i).Value = "Точка Доступа" Then
                    keysZone.Rows.Item(i).Visible = False
                Else
                    maxOrdNumRowOnScreen += 1
                End If
            Next
        Else
            ' With no type filter, both counters become the row count; for example, 7 rows gives 7
            ' and 7.
            maxOrdNumRowOnScreen = keysZone.RowCount
            maxNumInDev = maxOrdNumRowOnScreen
        End If


        ' With no visible row there is nothing to change or delete. Otherwise the first row's
        ' portal code is shown unless it is "0" or empty, which both mean "no portal code".
        If maxOrdNumRowOnScreen = 0 Then
            changeKey.Enabled = False
            btnDelKey.Enabled = False
        Else
            If Not (keysZone.Rows(0).Cells(6).Value = "0" Or keysZone.Rows(0).Cells(6).Value = "") Then

                idKeyCodePortal.Text = keysZone.Rows(0).Cells(6).Value
                idKeyCodePortal.Visible = True
                lbIdKeyCodePortal.Visible = True

            End If

        End If

        For j = 0 To keysZone.RowCount - 1
            keysZone.Rows(j).Cells(2).ToolTipText = "Порядковый номер ключа в приборе"
            keysZone.Rows(j).Cells(3).ToolTipText = "Собственник ключа - человек за которым закреплен ключ"
            keysZone.Rows(j).Cells(4).ToolTipText = "Тип ключа: ключ управления или доступа"
            keysZone.Rows(j).Cells(5).ToolTipText = "Значение идентифицирующее ключ и хранящееся в нём"

        Next j

    End Sub

    ''' <summary>
    ''' The grid must start empty, because i addresses both the array column and the grid row. Field
    ''' 4 equal to 0 becomes "Управления"; any other value becomes "Точка Доступа".
    ''' </summary>
    Public Sub FillGridFromKeysCtrl()
        Dim i As Integer
        If Not (keysCtrl Is Nothing) Then
            For i = 0 To UBound(keysCtrl, 2) Step 1

                Me.keysZone.Rows.Add()
                keysZone.Item(0, i).Value = keysCtrl(0, i)
                keysZone.Item(1, i).Value = keysCtrl(1, i)
                keysZone.Item(2, i).Value = keysCtrl(2, i)
                keysZone.Item(3, i).Value = keysCtrl(3, i)
                If keysCtrl(4, i) = 0 Then
                    keysZone.Item(4, i).Value = "Управления"
                Else
                    keysZone.Item(4, i).Value = "Точка Доступа"
                End If

                keysZone.Item(5, i).Value = keysCtrl(5, i)

            Next i
        End If


    End Sub


    ''' <summary>
    ''' Manual entry: appends a row that only allows editing, with the device number from
    ''' MinNumForDevice for the sorted device numbers of this device's keys and a 12-zero
    ''' placeholder ID, which passes the length check in okEditKey_MouseDown. It then opens the ID
    ''' cell for editing and locks the user on that row.
    ''' </summary>
    Public Sub inputValueKey_Click_1(sender As Object, e As EventArgs) Handles inputValueKey.Click
        Dim newNum As Integer
        countKeyWas = 0

        inputCodePortal.Enabled = False
        inputViaDevice.Enabled = False
        isInputKeyViaDev = False
        ' The other two input paths are disabled so that only one kind of new row is pending at a
        ' time.
        attribPressInputOrCodePortal = pressInput

        Dim singleNumKey As String = ""
        isPressBtnInput = True

        singleNumKey = " SELECT Ключи.НомерКлючаВПриборе FROM Ключи where Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE КодПрибора = " + codeDev.ToString + ") ORDER BY Ключи.НомерКлючаВПриборе"
        isInputKeyViaDev = False
        isPressInput = True
        inputValueKey.Enabled = False
        readValueKey.Enabled = False
        okEditKey.Enabled = True
        cancelEditKey.Enabled = True
        keysZone.Rows.Add()
        keysZone.Item(1, keysZone.RowCount - 1).Value = maxOrdNumRowOnScreen + 1 ' ВЫЧИСЛЯЕТ И ПОДСТАВЛЯЕТ ПОРЯДКОВЫЙ ОБЗОР в ОКНЕ!!!!!!
        maxNumInDev = dataIO_DB.MinNumForDevice(singleNumKey)
        newNum = maxNumInDev

        keysZone.Item(2, keysZone.RowCount - 1).Value = newNum
        keysZone.Item(3, keysZone.RowCount - 1).Value = " "
        If typeKey_Control.Checked = True Then
            keysZone.Item(4, keysZone.RowCount - 1).Value = "Управления"
        Else
            keysZone.Item(4, keysZone.RowCount - 1).Value = "Точка Доступа"
        End If

        ' Twelve characters, the length that okEditKey_MouseDown requires for typed keys.
        keysZone.Item(5, keysZone.RowCount - 1).Value = "000000000000"
        keysZone.Columns.Item(3).ReadOnly = False
        keysZone.Columns.Item(5).ReadOnly = False

        keysZone.CurrentCell = keysZone.Item(5, keysZone.RowCount - 1)
        keysZone.BeginEdit(True)
        ' Set after BeginEdit so that keysZone_RowValidating keeps focus on the new row until OK
        ' or Cancel.
        isExitEditRowK = True

    End Sub

    ''' <summary>
    ''' The dialog is never shown; its fields only build the path pathToFile\fileTMCode. The file is
    ''' read as code page 1251, and the function returns the text after "0x" on the first line that
    ''' contains it. For example, a line " ID: 0x01A2B3 " trims to "ID: 0x01A2B3"; InStr gives 5, so
    ''' Mid from 7 returns "01A2B3".
    ''' </summary>
    Private Function ReadIDKeyInFileDevice(pathToFile As String) As String
        Dim inText As String = ""
        Dim idKeyFromFile As String = ""
        Dim positIdKey As Integer = 0

        OpenFileDialogReadKey.FileName = fileTMCode
        OpenFileDialogReadKey.DefaultExt = "txt"
        OpenFileDialogReadKey.Filter = "Text files (*.txt)|*.txt"
        OpenFileDialogReadKey.InitialDirectory = pathToFile
        Try
            Using FR As New StreamReader((OpenFileDialogReadKey.InitialDirectory & "\" & OpenFileDialogReadKey.FileName), Encoding.GetEncoding(1251))
                Do
                    inText = FR.ReadLine()

                    ' End of file without any "0x" line yields an empty string, which
                    ' inputViaDevice_Click treats as the end of reading.
                    If inText Is Nothing Then
                        inText = ""
                        Return ""
                    Else

                        positIdKey = InStr(Trim(inText), "0x")
                        If positIdKey <> 0 Then
                            idKeyFromFile = Mid(Trim(inText), positIdKey + 2)
                            Return idKeyFromFile
                        End If
                    End If
                Loop While True
            End Using
        Catch ex As Exception
            ' Any read error, such as a missing file, closes the whole form after the message.
            MsgBox("Прибор не подключён (или ошибка чтения ID ключа из файла)! ", MsgBoxStyle.Critical, "Внимание!")
            Close()
        End Try
        inText = ""
        Return ""
    End Function

    ''' <summary>
    ''' Appends the row for a key read from the device, with its ID already filled in. The device
    ''' number is the MinNumForDevice result plus the row count minus 1; for example, a result of 4
    ''' with 3 grid rows gives 6.
    ''' </summary>
    Public Sub OutInfoKeyInTablKey(newKey As String)

        Dim allNumberAtDev As Double
        Dim newNum As Integer

        Dim singleNumKey As String = " SELECT Ключи.НомерКлючаВПриборе FROM Ключи where Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE КодПрибора = " + codeDev.ToString + ") ORDER BY Ключи.НомерКлючаВПриборе"

        keysZone.Rows.Add()
        keysZone.Item(1, keysZone.RowCount - 1).Value = maxOrdNumRowOnScreen + 1 ' ВЫЧИСЛЯЕТ И ПОДСТАВЛЯЕТ ПОРЯДКОВЫЙ ОБЗОР в ОКНЕ!!!!!!
        maxNumInDev = keysZone.RowCount
        allNumberAtDev = dataIO_DB.MinNumForDevice(singleNumKey)
        maxNumInDev = CInt(allNumberAtDev + keysZone.RowCount - 1)

        newNum = maxNumInDev
        keysZone.Item(2, keysZone.RowCount - 1).Value = newNum
        keysZone.Item(3, keysZone.RowCount - 1).Value = " "
        If typeKey_Control.Checked = True Then
            keysZone.Item(4, keysZone.RowCount - 1).Value = "Управления"
        Else
            keysZone.Item(4, keysZone.RowCount - 1).Value = "Точка Доступа"
        End If

        keysZone.Item(5, keysZone.RowCount - 1).Value = "000000000000"

        ' The placeholder write is overwritten at once by the read ID.
        keysZone.Item(5, keysZone.RowCount - 1).Value = newKey

        keysZone.Columns.Item(3).ReadOnly = False
        keysZone.Columns.Item(5).ReadOnly = False
        keysZone.BeginEdit(True)
        ' Set to False before EndEdit and the current-cell move, so that RowValidating does not
        ' cancel them; it is set back to True afterwards to hold the user on the rows being added.
        isExitEditRowK = False
        keysZone.EndEdit()

        Try
            keysZone.CurrentCell = keysZone.Rows(keysZone.RowCount - 1).Cells(5)
        Catch ex As Exception
            ' сюда попадаем при нажатии кнопки 'Отменить' при попытке добавить вручную ключ
        End Try
        isExitEditRowK = True
    End Sub

    Public Sub readValueKey_Click(sender As Object, e As EventArgs) Handles readValueKey.Click

    End Sub

    ''' <summary>
    ''' Type filter for control keys: hides access-point rows, recounts the visible rows, and puts
    ''' the first visible row's ID cell into edit mode; change and delete are enabled only if any
    ''' row is visible.
    ''' </summary>
    Public Sub typeKey_Control_Click(sender As Object, e As EventArgs) Handles typeKey_Control.Click
        Dim verOrientBtnPush, pressEditCellController As Boolean
        Dim j As Integer

        verOrientBtnPush = True
        pressEditCellController = False

        maxOrdNumRowOnScreen = 0

        If grpTypeKey.Visible Then
            For j = 0 To keysZone.RowCount - 1
                If keysZone.Item(4, j).Value = "Точка Доступа" Then
                    keysZone.Rows.Item(j).Visible = False
                Else
                    maxOrdNumRowOnScreen += 1

                    keysZone.Rows.Item(j).Visible = True
                    If pressEditCellController = False Then
                        keysZone.CurrentCell = keysZone.Item(5, j)
                        keysZone.BeginEdit(True)
                        pressEditCellController = True
                    End If

                End If

            Next
        End If
        If maxOrdNumRowOnScreen = 0 Then
            changeKey.Enabled = False
            btnDelKey.Enabled = False
        Else
            changeKey.Enabled = True
            btnDelKey.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Mirror of typeKey_Control_Click for access points: hides "Управления" rows and counts the
    ''' rest.
    ''' </summary>
    Public Sub typeKey_PointAccess_Click(sender As Object, e As EventArgs) Handles typeKey_PointAccess.Click
        Dim verOrientBtnPush, pressEditCellController As Boolean
        Dim j As Integer

        verOrientBtnPush = True
        pressEditCellController = False

        maxOrdNumRowOnScreen = 0
        If grpTypeKey.Visible Then
            For j = 0 To keysZone.RowCount - 1

                If keysZone.Item(4, j).Value = "Управления" Then
                    keysZone.Rows.Item(j).Visible = False
                Else
                    maxOrdNumRowOnScreen += 1
                    keysZone.Rows.Item(j).Visible = True

                    If pressEditCellController = False Then
                        keysZone.CurrentCell = keysZone.Item(5, j)
                        keysZone.BeginEdit(True)
                        pressEditCellController = True
                    End If

                End If

            Next
        End If
        If maxOrdNumRowOnScreen = 0 Then
            changeKey.Enabled = False
            btnDelKey.Enabled = False
        Else
            changeKey.Enabled = True
            btnDelKey.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The confirmation comes before the empty-grid check, so the question is asked even when there
    ''' is nothing to delete.
    ''' </summary>
    Private Sub btnDelKey_Click(sender As Object, e As EventArgs) Handles btnDelKey.Click

        Dim answBtnDel As MsgBoxResult
        Dim selCodeKey As UInteger = 0
        Dim delKey As Integer

        Dim nameKey As String = ""
        answBtnDel = MsgBox("ВНИМАНИЕ!  При удалении ключа, его параметры будут удалены из базы и восстановить их будет невозможно!     Продолжить удаление ключа?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!")

        If answBtnDel = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If keysZone.RowCount = 0 Then Exit Sub

        selCodeKey = keysZone.Item(0, keysZone.CurrentRow.Index).Value

        ' The key is matched by its ID (column 5) and by the zone selected in the main form's zone
        ' table (column 0 of its current row).
        delKey = dataIO_DB.DelKeyOfIDandCodeZone(keysZone.Item(5, keysZone.CurrentRow.Index).Value, mainFormVS.tableZones.Item(0, mainFormVS.tableZones.CurrentRow.Index).Value)

        If delKey = 0 Then
            ' ЕСЛИ УДАЛИТЬ НЕ УДАЛОСЬ, ТО ДАННОГО КЛЮЧА У ОХРАНЯЕМОГО ОБЪЕКТА МОГЛО НЕ БЫТЬ, А К объекту он прикаплён и его можно удалить

            keysZone.Rows.Remove(keysZone.CurrentRow)

            ' When RenumberKeysOfDevice returns 0, the device numbers of the remaining rows are
            ' reloaded from the database by the key codes in column 0.
            If dataIO_DB.RenumberKeysOfDevice(codeDev) = 0 Then ' если удаляется ключ не принадлежащий объекту
                For i As Integer = 1 To keysZone.RowCount Step 1 ' нумеруем оставшиеся ключи ( которые не будут удаляться )
                    keysZone.Item(2, i - 1).Value = dataIO_DB.GetNumKeyDevOfCodeKey(keysZone.Item(0, i - 1).Value)

                Next i
            End If

            ' Both counters drop by one for the removed row; when no visible row remains, change
            ' and delete turn off.
            maxOrdNumRowOnScreen -= 1
            maxNumInDev -= 1
            If maxOrdNumRowOnScreen = 0 Then
                changeKey.Enabled = False
                btnDelKey.Enabled = False

            End If
        End If

    End Sub


    ''' <summary>
    ''' Starts editing the current row: saves its owner and ID to recTablKeys, unlocks columns 3 and
    ''' 5, and locks the type group so the filter cannot change mid-edit.
    ''' </summary>
    Private Sub changeKey_Click(sender As Object, e As EventArgs) Handles changeKey.Click

        isExitEditRowK = True
        If maxOrdNumRowOnScreen = 0 Then Exit Sub

        isPressNewKey = False
        isInputKeyViaDev = False ' a change writes the current key, not the keys read through the device before
        countKeyWas = 0
        isPressBtnInput = True ' изменяется ключ (или код-портал ключа), а не вводится новый код портала
        changeKey.Enabled = False
        btnDelKey.Enabled = False
        newKey.Enabled = False
        okEditKey.Enabled = True
        cancelEditKey.Enabled = True

        recTablKeys(0) = keysZone.Item(3, keysZone.CurrentRow.Index).Value
        recTablKeys(1) = keysZone.Item(5, keysZone.CurrentRow.Index).Value

        keysZone.Columns.Item(3).ReadOnly = False
        keysZone.Columns.Item(5).ReadOnly = False
        ' Re-assigning the same cell makes it current so that BeginEdit opens the cell the user
        ' was on.
        keysZone.CurrentCell = keysZone.Item(keysZone.CurrentCell.ColumnIndex, keysZone.CurrentRow.Index)
        keysZone.BeginEdit(True)
        If grpTypeKey.Visible Then
            grpTypeKey.Enabled = False
        End If
        attribPressInputOrCodePortal = pressChange

    End Sub

    ''' <summary>
    ''' Opens the choice of input method; nothing is added to the grid until one of the three input
    ''' buttons is pressed.
    ''' </summary>
    Private Sub newKey_Click(sender As Object, e As EventArgs) Handles newKey.Click

        isInputKeyViaDev = False
        isPressInput = False
        inputCodePortal.Enabled = True

        ' Remembers the selected row for cancel. It is left at 0 when nothing is visible, and in
        ' that case cancel does not use it.
        nTKeySelect = 0
        If maxOrdNumRowOnScreen > 0 AndAlso keysZone.RowCount > 0 Then
            nTKeySelect = keysZone.SelectedRows(0).Index
        End If
        isPressNewKey = True
        cancelEditKey.Enabled = True
        changeKey.Enabled = False
        btnDelKey.Enabled = False
        newKey.Enabled = False
        inputViaDevice.Enabled = True
        inputValueKey.Visible = True
        inputCodePortal.Visible = True
        inputViaDevice.Visible = True
        If grpTypeKey.Visible Then
            grpTypeKey.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Undoes the pending edit according to the mode flags, then returns the form to idle through
    ''' ForSub_cancelEditKey_MouseDow.
    ''' </summary>
    Private Sub cancelEditKey_MouseDown(sender As Object, e As MouseEventArgs) Handles cancelEditKey.MouseDown

        attribPressInputOrCodePortal = 0

        isExitEditRowK = False

        If isPressNewKey Then
            ' Если жамкнули КНОПКУ [НОВЫЙ]
            If (isPressInput Or isInputKeyViaDev) Then

                ' Удаляем строку вставленную в dataGrid-Table
                If isInputKeyViaDev Then
                    ' Removes from the end back to numKeyInTable, which is every row added during
                    ' device reading. Going backwards keeps the lower indices valid while rows are
                    ' removed.
                    For j As Integer = (keysZone.RowCount - 1) To numKeyInTable Step -1
                        keysZone.Rows.RemoveAt(j)
                    Next
                Else
                    ' The manual and portal-code inputs append a single row, and it is the
                    ' selected row at this point.
                    If isPressInput Then keysZone.Rows.RemoveAt(keysZone.SelectedRows(0).Index)
                End If
                If Not (keysZone Is Nothing) And maxOrdNumRowOnScreen > 0 Then
                    keysZone.CurrentCell = keysZone.Item(keysZone.CurrentCell.ColumnIndex, nTKeySelect)
                End If
            End If

        Else
            ' Если жамкнули кнопку [ИЗМЕНИТЬ]
            keysZone.Item(3, keysZone.CurrentRow.Index).Value = recTablKeys(0)
            ' Restores the values saved by changeKey_Click, discarding whatever the user typed.
            keysZone.Item(5, keysZone.CurrentRow.Index).Value = recTablKeys(1)
        End If

        ForSub_cancelEditKey_MouseDow()

    End Sub

    ''' <summary>
    ''' Idle state shared by cancel and the "device not connected" path: edit buttons off, input
    ''' buttons hidden, owner and ID columns read-only, and row changes no longer blocked.
    ''' </summary>
    Private Sub ForSub_cancelEditKey_MouseDow()
        newKey.Enabled = True
        If maxOrdNumRowOnScreen > 0 AndAlso keysZone.RowCount > 0 Then
            changeKey.Enabled = True
            btnDelKey.Enabled = True
        End If

        okEditKey.Enabled = False   ' Вход в режим изменения ренее прочитанного ключа
        cancelEditKey.Enabled = False
        inputValueKey.Visible = False
        inputCodePortal.Visible = False
        inputViaDevice.Visible = False
        readValueKey.Visible = False
        inputValueKey.Enabled = True

        If grpTypeKey.Visible Then
            grpTypeKey.Enabled = True
        End If
        keysZone.Columns.Item(3).ReadOnly = True
        keysZone.Columns.Item(5).ReadOnly = True

        isExitEditRowK = False
    End Sub


    ''' <summary>
    ''' Builds a portal code by swapping the characters of each pair. The input is cut to 10
    ''' characters, an odd length gets a trailing "f", missing pairs up to 5 are filled with "ff",
    ''' and "01" is appended. For example, "123" becomes "123f", swaps to "21f3", is padded to
    ''' "21f3ffffff" and gives "21f3ffffff01". Any non-empty input yields 12 characters.
    ''' </summary>
    Private Function transCodePortal(inSrt_ As String) As String
        Dim outSrt_ As String
        Dim newVarKey As String = "ffffffffffffffffffff"
        Dim i As Integer
        outSrt_ = ""
        If inSrt_.Length > 10 Then inSrt_ = Mid(inSrt_, 1, 10)
        ' Empty input returns newVarKey with its initial value, unchanged.
        If inSrt_.Length > 0 Then
            If inSrt_.Length Mod 2 > 0 Then inSrt_ = inSrt_ + "f"
            For i = 1 To inSrt_.Length \ 2 Step 1
                outSrt_ = outSrt_ + Mid(inSrt_, i * 2, 1)
                outSrt_ = outSrt_ + Mid(inSrt_, i * 2 - 1, 1)
            Next
            If inSrt_.Length \ 2 < 5 Then
                For j As Integer = inSrt_.Length \ 2 + 1 To 5 Step 1
                    outSrt_ = outSrt_ + "ff"
                Next
            End If
            newVarKey = outSrt_ + "01"
        Else : Return newVarKey
        End If

        Return newVarKey
    End Function

    ''' <summary>
    ''' Reports through numRepeat how many keys of this device's zones have this ID. It sets
    ''' numAllowCoincid to 1 when editing an existing row (the input button is hidden) whose ID
    ''' still equals the saved one, because that row's own database record is counted once.
    ''' </summary>
    Private Function isKeyUse(inputIDKey As String, ByRef numAllowCoincid As Integer, ByRef numRepeat As Integer) As Boolean
        Dim requestQuery As String

        Dim hdListKeys As OleDb.OleDbDataReader
        requestQuery = ""
        requestQuery = "Select count(Ключи.КодКлюча) FROM Ключи WHERE (Ключи.ИД_КЛЮЧА='" + Replace(inputIDKey, "'", "''") + "') and Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE Зоны.КодПрибора=" + codeDev.ToString + " )"

        hdListKeys = dataIO_DB.MakeQuery(requestQuery)

        numRepeat = 0
        If hdListKeys.Read Then
            numRepeat = hdListKeys.GetInt32(0)
        End If
        hdListKeys.Close()

        ' numAllowCoincid = 0 - это не должно быть и при режиме изменения текущего ключа и при счиытвании или инициализации ключа,
        '                       т.е. любой ключ добавляем в таблицу ключей не должен присутствовать в ней
        ' numAllowCoincid = 1 - при 1 значении признака допускается использование ключа, т.к. код добавленного ключа не меняется во время его редактирования
        numAllowCoincid = 0

        ' For example, changing only the owner: the count is 1 and the allowance is 1, so the key
        ' passes. A new key equal to a stored one gives a count of 1 against an allowance of 0, so
        ' it is refused.
        If (Not inputValueKey.Visible) And (recTablKeys(1) = keysZone.Item(5, keysZone.CurrentRow.Index).Value) Then

            numAllowCoincid = 1

        End If

    End Function

    ''' <summary>
    ''' The same count by ID as isKeyUse, but with no allowance; it is used while reading keys from
    ''' the device, where every read key is new.
    ''' </summary>
    Private Function isKeyUseByInputViaDevice(inputIDKey As String, ByRef numRepeat As Integer) As Boolean
        Dim requestQuery As String

        Dim hdListKeys As OleDb.OleDbDataReader
        requestQuery = ""
        requestQuery = "Select count(Ключи.КодКлюча) FROM Ключи WHERE (Ключи.ИД_КЛЮЧА='" + Replace(inputIDKey, "'", "''") + "') and Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE Зоны.КодПрибора=" + codeDev.ToString + " )"

        hdListKeys = dataIO_DB.MakeQuery(requestQuery)

        numRepeat = 0
        If hdListKeys.Read Then
            numRepeat = hdListKeys.GetInt32(0)
        End If
        hdListKeys.Close()


    End Function

    ''' <summary>
    ''' Counts this device's keys whose portal code, not their ID, equals the read value, so a read
    ''' key cannot collide with an existing portal code.
    ''' </summary>
    Private Function isKeyCodePortalUseByInputViaDevice(inputIDKey As String, ByRef numRepeat As Integer) As Boolean
        Dim requestQuery As String

        Dim hdListKeys As OleDb.OleDbDataReader
        requestQuery = ""
        requestQuery = "Select count(Ключи.КодКлюча) FROM Ключи WHERE (Ключи.ИД_КЛЮЧА_ПОРТАЛ='" + Replace(inputIDKey, "'", "''") + "') and Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE Зоны.КодПрибора=" + codeDev.ToString + " )"

        hdListKeys = dataIO_DB.MakeQuery(requestQuery)

        numRepeat = 0
        If hdListKeys.Read Then
            numRepeat = hdListKeys.GetInt32(0)
        End If
        hdListKeys.Close()


    End Function

    ''' <summary>
    ''' Saves the pending edit. It ends any grid edit started by device reading, checks length and
    ''' duplicates, checks the characters of the ID, and derives the portal code. It then either
    ''' INSERTs every new row from numKeyInTable onward or UPDATEs the single changed row.
    ''' </summary>
    Private Sub okEditKey_MouseDown(sender As Object, e As MouseEventArgs) Handles okEditKey.MouseDown
        Dim sqlZapros As String = ""

        Dim numState As Integer
        Dim numStState As Integer

        Dim CodeZoneKey As Integer
        Dim codeSubSystemKey As Integer
        Dim codeUserKey As Integer
        Dim nameKey As String
        Dim idKey As Integer
        Dim numKeySstemNextRow As Integer
        Dim valueIDKeyStr As String
        Dim codePortal As String
        Dim controllKey As Boolean
        Dim valueIDKey As String
        Dim numCurrentDevKey, numCurrentSysKey, nomerCurKey As Integer
        Const charAllowIn = "[!A-F]"
        Const numAllowIn = "[!0-9]"
        Const letterAllowIn = "[!a-f]"
        Dim numRepeat As Integer = 0
        Dim numAllowCoincid As Integer = 0
        Dim j As Integer

        ' After device reading the current cell moves to the first read row, so the checks below
        ' look at that row.
        If countKeyWas > 0 Then
            keysZone.Update()
            keysZone.EndEdit()
            keysZone.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Try
                isExitEditRowK = False
                keysZone.CurrentCell = keysZone.Rows(countKeyWas).Cells(5)
            Catch ex1 As Exception
            End Try
            isExitEditRowK = True
        End If

        codePortal = "0"

        If keysZone.CurrentRow Is Nothing Then
            setNewStateBtns()
            Exit Sub
        End If

        ' The length check applies to manual entry, or to a change of a key that has no portal
        ' code ("0"); portal-code and device entries skip it. Only a length below 12 is refused
        ' here.
        If (attribPressInputOrCodePortal = pressInput) Or ((attribPressInputOrCodePortal = pressChange) And (keysZone.Item(6, keysZone.CurrentRow.Index).Value = "0")) Then
            ' Или выбрали ввести ключ вручную, или выбрали изменить текущий ключ ранее созданого идентификатор-портала еще не было,
            '   и при вводе его требуется проверка на пустоту в Зоне ввода (это не пустое место)
            If keysZone.Item(5, keysZone.CurrentRow.Index).Value.Length < 12 Then
                MsgBox("ВНИМАНИЕ!  Длина ключа должна быть ровно 12 символов.", MsgBoxStyle.Question, "Длина ключа слишком мала!")
                Exit Sub
            End If

        End If

        ' Узнаем используется ли уже такой код ключа в приборе
        '   И
        '     - если код ключа используется при РЕЖИМЕ ИЗМЕНИТЬ ТЕКУЩИЙ КЛЮЧ, то коинциденции разных ключей быть не может - те коды ключей различны
        '     - если код ключа используется при режима УСТАНОВКИ значения ключа, то встречаем код, введенный первый раз
        '         и выйдет, что новый ключ и любой ранее введённый совпадают
        isKeyUse(keysZone.Item(5, keysZone.CurrentRow.Index).Value, numAllowCoincid, numRepeat)
        ' A count above the allowance means another key with this ID already exists in the device.
        If numRepeat > numAllowCoincid Then
            MsgBox("Внимание! Ключ уже используется в приборе! Пожалуйста, введите другой ключ или нажмите 'Отменить' .", MsgBoxStyle.Information, "Внимание! Ключ уже используется!")
            Exit Sub
        End If
        endBttnPrsExtForm = 2 ' ОТСЛЕЖИВАНИЕ ПЕРЕХОДА ФОКУСА ВВОДА ДЛЯ КАЖДОГО ВВОДА
        valueIDKey = Trim(keysZone.Item(5, keysZone.CurrentRow.Index).Value)
        If valueIDKey Is Nothing Then
            valueIDKey = ""
        End If
        valueIDKeyStr = ""
        controllKey = False
        valueIDKeyStr = ""
        Dim outChar As String
        ' Each flag is True when the character is outside its set, because the patterns start with
        ' "!". So a character is refused only when it is neither a digit, nor A-F, nor a-f; for
        ' example, "G" fails and "b" passes.
        Dim inChar_isNum, inChar_isLetterUpper, inChar_isLetterLower As Boolean ' Те символы ИД ключа, которые допустимы
        ' Контроль на наличие посторонних символов в ИД ключа
        For j = 1 To Len(valueIDKey) Step 1
            outChar = Mid(valueIDKey, j, 1)
            inChar_isNum = outChar Like numAllowIn
            inChar_isLetterUpper = outChar Like charAllowIn
            inChar_isLetterLower = outChar Like letterAllowIn
            ' In portal-code mode the letter flags are forced to True, so any non-digit is
            ' refused.
            If Not isPressBtnInput Then
                inChar_isLetterUpper = True
                inChar_isLetterLower = True
            End If
            If inChar_isNum And inChar_isLetterUpper And inChar_isLetterLower Then
                MsgBox("Внимание! ИД ключа содержит посторонние символы!", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
        Next j
        ' Portal-code mode converts the typed code and writes it to the last row, which is the row
        ' inputCodePortal_Click appended. The converted value is checked against the ID column
        ' with the same count rule.
        If isPressBtnInput = False Then
            'ЕСЛИ порталимся к другому объекту и имеем код ключа
            valueIDKey = transCodePortal(valueIDKey)
            idKeyCodePortal.Text = valueIDKey
            codePortal = valueIDKey
            keysZone.Rows(keysZone.Rows.Count - 1).Cells(6).Value = codePortal

            isKeyUse(codePortal, numAllowCoincid, numRepeat)

            If numRepeat > numAllowCoincid Then
                MsgBox("Внимание! Ключ уже используется в приборе! Пожалуйста, введите другой ключ или нажмите 'Отменить' .", MsgBoxStyle.Information, "Внимание! Ключ уже используется!")
                Exit Sub
            End If

        Else

            codePortal = "0"
            ' A row that already has a portal code gets it rebuilt from the new ID, so that the
            ' code and the ID stay in step.
            If Not (keysZone.Rows(keysZone.CurrentRow.Index).Cells(6).Value = "0" Or keysZone.Rows(keysZone.CurrentRow.Index).Cells(6).Value = "") Then
                codePortal = transCodePortal(valueIDKey)
                keysZone.Rows(keysZone.CurrentRow.Index).Cells(6).Value = codePortal
                idKeyCodePortal.Text = codePortal
            End If
        End If
        setNewStateBtns()

        numKeySstemNextRow = 0
        Dim MaxNomerKeyInDevice As Integer

        ' For device reading the save starts at the first added row. If the row count still equals
        ' numKeyInTable, no key was read.
        If isInputKeyViaDev Then
            nomerCurKey = numKeyInTable
            If numKeyInTable = keysZone.RowCount Then
                MsgBox("Не введен, ни один ключ!", MsgBoxStyle.OkOnly, "Внимание!")
                Return
            End If
        Else
            nomerCurKey = keysZone.CurrentRow.Index
            numKeyInTable = nomerCurKey
        End If
        MaxNomerKeyInDevice = 0
        ' Current key count of the device selected in the main form; new keys are numbered after
        ' it.
        MaxNomerKeyInDevice = dataIO_DB.GetNumAllKeysOfDevice(mainFormVS.tableAllDevices.Item(0, mainFormVS.tableAllDevices.CurrentRow.Index).Value)

        numState = 0
        ' numState counts saved rows from 1, so new keys get device numbers MaxNomerKeyInDevice+1,
        ' +2, and so on. For example, with 5 stored keys, three read keys become 6, 7 and 8.
        For i As Integer = numKeyInTable To (keysZone.RowCount - 1) Step 1
            numState += 1

            numStState = 1
            ' ТипКлюча is 0 for a control key and 1 for an access point, matching field 4 in FillGridFromKeysCtrl.
            If keysZone.Item(4, i).Value = "Управления" Then numStState = 0

            ' Every saved key is attached to the zone in codeZonePublic, whatever zone it was
            ' listed under.
            CodeZoneKey = codeZonePublic ' глобальная переменная
            codeSubSystemKey = 0
            codeUserKey = 0
            nameKey = keysZone.Item(3, i).Value
            valueIDKeyStr = keysZone.Item(5, i).Value
            idKey = keysZone.Item(0, i).Value

            ' Single quotes are doubled so that the owner and ID fit inside the SQL string
            ' literals.
            Dim nameKeySql As String = Replace(nameKey, "'", "''")
            Dim valueIDKeySql As String = Replace(valueIDKeyStr, "'", "''")

            If isPressNewKey Then
                ' Each inserted row takes the next system number and increments the visible count.
                maxOrdNumRowOnScreen += 1
                sqlZapros = "INSERT INTO Ключи ( НомерКлючаВСистеме, НомерКлючаВПриборе, ТипКлюча,  ИД_КЛЮЧА, ИД_КЛЮЧА_ПОРТАЛ, ФИО, КодЗоны, КодРаздела, КодПользователя ) VALUES ( " + maxOrdNumRowOnScreen.ToString + ", " + (MaxNomerKeyInDevice + numState).ToString + ", " + numStState.ToString + ", '" + valueIDKeySql + "', '" + codePortal + "', '" + nameKeySql + "', " + CodeZoneKey.ToString + ", " + codeSubSystemKey.ToString + ", " + codeUserKey.ToString + ");"

                ' InsertNewKeys receives only the VALUES list, and its result is stored in column
                ' 0. That column later gives the key code for UPDATE and for renumbering after
                ' delete.
                keysZone.Item(0, i).Value = dataIO_DB.InsertNewKeys(maxOrdNumRowOnScreen.ToString + ", " + (MaxNomerKeyInDevice + numState).ToString + ", " + numStState.ToString + ", '" + valueIDKeySql + "', '" + codePortal + "', '" + nameKeySql + "', " + CodeZoneKey.ToString + ", " + codeSubSystemKey.ToString + ", " + codeUserKey.ToString)
                keysZone.Item(6, i).Value = codePortal ' as saved: "0" when the key has no portal code

                changeKey.Enabled = True
                btnDelKey.Enabled = True
            Else
                If i > numKeyInTable Then Exit For ' при изменении записывается только текущая строка
                ' UPDATE runs only if the owner or ID differs from what changeKey_Click saved;
                ' otherwise the row is left as it is.
                If (recTablKeys(0) <> nameKey) Or (recTablKeys(1) <> valueIDKeyStr) Then

                    numCurrentSysKey = keysZone.Rows(i).Cells(1).Value
                    numCurrentDevKey = keysZone.Rows(i).Cells(2).Value

                    sqlZapros = "UPDATE Ключи SET Ключи.НомерКлючаВСистеме = " + numCurrentSysKey.ToString + " , Ключи.НомерКлючаВПриборе =" + numCurrentDevKey.ToString + " , Ключи.ТипКлюча = " + numStState.ToString + ", Ключи.ИД_КЛЮЧА = '" + valueIDKeySql + "', Ключи.ИД_КЛЮЧА_ПОРТАЛ= '" + codePortal + "', Ключи.ФИО = '" + nameKeySql + "', Ключи.КодЗоны = " + CodeZoneKey.ToString + ", Ключи.КодРаздела = " + codeSubSystemKey.ToString + ", Ключи.КодПользователя = " + codeUserKey.ToString + " WHERE Ключи.КодКлюча = " + idKey.ToString

                    dataIO_DB.ExecuteQuery(sqlZapros)
                End If

            End If

        Next i
        If grpTypeKey.Visible Then
            grpTypeKey.Enabled = True
        End If

        isExitEditRowK = False

    End Sub

    ''' <summary>
    ''' Returns the form to idle after a save or an abandoned input. With no rows, change and delete
    ''' stay as they were, and the type group is re-enabled.
    ''' </summary>
    Private Sub setNewStateBtns()
        newKey.Enabled = True   ' конец режима изменения ренее прочитанного ключа
        okEditKey.Enabled = False
        cancelEditKey.Enabled = False
        inputValueKey.Visible = False
        inputCodePortal.Visible = False
        readValueKey.Visible = False
        inputViaDevice.Visible = False
        inputValueKey.Enabled = True
        If keysZone.RowCount > 0 Then
            changeKey.Enabled = True
            btnDelKey.Enabled = True
            keysZone.Columns.Item(3).ReadOnly = True
            keysZone.Columns.Item(5).ReadOnly = True
        Else

            If grpTypeKey.Visible Then
                grpTypeKey.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The edit modes are detected by a disabled input button or a disabled change button; in those
    ''' modes isExitEditRowK decides whether leaving the row is refused.
    ''' </summary>
    Private Sub keysZone_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles keysZone.RowValidating
        If (inputValueKey.Enabled = False) Or (changeKey.Enabled = False) Then
            e.Cancel = isExitEditRowK

        End If
    End Sub

    ''' <summary>
    ''' Portal-code entry: like manual entry, but isPressBtnInput is set to False so that
    ''' okEditKey_MouseDown accepts digits only and stores the result of transCodePortal as the
    ''' portal code.
    ''' </summary>
    Private Sub inputCodePortal_Click(sender As Object, e As EventArgs) Handles inputCodePortal.Click
        Dim newNum As Integer

        countKeyWas = 0

        isInputKeyViaDev = False
        attribPressInputOrCodePortal = pressCodePortal

        Dim singleNumKey As String = ""
        isPressBtnInput = False

        singleNumKey = " SELECT Ключи.НомерКлючаВПриборе FROM Ключи where Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE КодПрибора = " + codeDev.ToString + ") ORDER BY Ключи.НомерКлючаВПриборе"
        isInputKeyViaDev = False
        isPressInput = True
        inputValueKey.Enabled = False
        inputViaDevice.Enabled = False
        readValueKey.Enabled = False
        okEditKey.Enabled = True
        cancelEditKey.Enabled = True
        keysZone.Rows.Add()
        keysZone.Item(1, keysZone.RowCount - 1).Value = maxOrdNumRowOnScreen + 1 ' ВЫЧИСЛЯЕТ И ПОДСТАВЛЯЕТ ПОРЯДКОВЫЙ ОБЗОР в ОКНЕ!!!!!!

        maxNumInDev = dataIO_DB.MinNumForDevice(singleNumKey)
        newNum = maxNumInDev

        keysZone.Item(2, keysZone.RowCount - 1).Value = newNum
        keysZone.Item(3, keysZone.RowCount - 1).Value = " "
        If typeKey_Control.Checked = True Then
            keysZone.Item(4, keysZone.RowCount - 1).Value = "Управления"
        Else
            keysZone.Item(4, keysZone.RowCount - 1).Value = "Точка Доступа"
        End If

        keysZone.Item(5, keysZone.RowCount - 1).Value = "000000000000" ' может быть не верно вводить значение
        keysZone.Columns.Item(3).ReadOnly = False
        keysZone.Columns.Item(5).ReadOnly = False

        ' Setting the current cell can throw during a cancel; the failure is ignored and the row
        ' is still locked by isExitEditRowK.
        Try
            keysZone.CurrentCell = keysZone.Item(5, keysZone.RowCount - 1)
            keysZone.BeginEdit(True)
        Catch ex As Exception
            ' сюда попадаем при нажатии кнопки 'Отменить' при попытке добавить вручную ключ
        End Try
        isExitEditRowK = True
        inputCodePortal.Enabled = False


    End Sub
    ''' <summary>
    ''' Shows the portal code of the entered row, or hides the label when the value is "0" or empty.
    ''' </summary>
    Private Sub keysZone_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles keysZone.RowEnter
        Dim rowIdxPrint As Integer


        If keysZone.SelectedRows.Count > 0 Then

            rowIdxPrint = e.RowIndex ' the selection still points to the row being left

            If Not (keysZone.Rows.Item(rowIdxPrint).Cells(6).Value = "0" Or keysZone.Rows.Item(rowIdxPrint).Cells(6).Value = "") Then
                idKeyCodePortal.Text = keysZone.Rows.Item(rowIdxPrint).Cells(6).Value
                idKeyCodePortal.Visible = True
                lbIdKeyCodePortal.Visible = True

            Else
                idKeyCodePortal.Visible = False
                lbIdKeyCodePortal.Visible = False

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads any number of keys from the device reader. It records the current row count so that
    ''' added rows can be found later, writes START-TM to the device root, and then shows a waiting
    ''' dialog in a loop. Each pass reads the ID file, rejects IDs already in the grid or already
    ''' used as an ID or portal code in the database, appends accepted keys, and deletes the ID
    ''' file.
    ''' </summary>
    Private Sub inputViaDevice_Click(sender As Object, e As EventArgs) Handles inputViaDevice.Click
        Dim readFromDevice As WaitReadKeyOfDeviceCycle
        Dim nzm As Integer
        Dim numKeyTraided As Integer = 0
        Dim numKeyCodePortTraided As Integer = 0
        Dim numRepeatric As Integer = 0
        Dim allowOrBlock As Boolean = False
        Dim pathToDevice As String = ""
        Dim codeKeyOnDev As String = ""
        Dim sqlZapros As String = ""
        Dim reader As OleDb.OleDbDataReader
        Dim userAnswer As MsgBoxResult
        inputViaDevice.Enabled = False
        If keysZone.RowCount > 0 Then countKeyWas = keysZone.RowCount

        isInputKeyViaDev = False
        isPressInput = False
        inputValueKey.Enabled = False
        inputCodePortal.Enabled = False
        readValueKey.Enabled = False
        okEditKey.Enabled = True
        cancelEditKey.Enabled = True
        nzm = 0

        isPressBtnInput = True

        attribPressInputOrCodePortal = pressInputViaDevice

        isInputKeyViaDev = True
        ' Rows from this index to the end are the ones this reading adds, and they are what save
        ' inserts or cancel removes.
        numKeyInTable = keysZone.RowCount

        userAnswer = MsgBox("Внимание! Для ввода кода ключа коснитесь ключом считывателя прибора. Повторите действие для ввода нескольких ключей. Для прерывания считывания нажмите на кнопку 'Отмена',  для завершения нажмите 'Завершить'. Через 30 секунд после ввода кода последнего ключа процедура автоматически завершится.", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Внимание!")
        If userAnswer = MsgBoxResult.Cancel Then
            setNewStateBtns()
            Exit Sub
        End If

        pathToDevice = getPathToDeviceVSPKGSM()
        If pathToDevice = "" Then
            MsgBox("Внимание! Прибор не подключён! Перед началом работы с прибором, подключите его.", MsgBoxStyle.Critical, "Внимание!")
            ForSub_cancelEditKey_MouseDow()
            Exit Sub
        End If

        WriteNewFile(pathToDevice, "START-TM.txt", "           ДЛЯ ЧТЕНИЯ КЛЮЧА, УКАЖИТЕ ПУТЬ ДО ФАЙЛА, ГДЕ ОН ПРОПИСАН. ")

        readFromDevice = New WaitReadKeyOfDeviceCycle
        readFromDevice.Label2.Text = "Коснитесь ключом считывателя прибора."

        ' The loop ends only when the dialog's Tag is 2222 or 4444. STOP-TM is then written, and
        ' the added rows wait for OK or Cancel.
        While (nzm <> 2222) And (nzm <> 4444)

            readFromDevice.ShowDialog()
            nzm = CInt(readFromDevice.Tag)

            If (nzm = 4444) Or (nzm = 2222) Then
                WriteNewFile(pathToDevice, "STOP-TM.txt", "           ДЛЯ ЧТЕНИЯ КЛЮЧА, УКАЖИТЕ ПУТЬ ДО ФАЙЛА, ГДЕ ОН ПРОПИСАН. ")
                readFromDevice.Dispose()
                Return
            End If
            If pathToDevice = "" Then
                MsgBox("Внимание! Прибор не подключён! Перед началом работы с прибором, подключите его.", MsgBoxStyle.Critical, "Внимание!")
                readFromDevice.Dispose()
                Return
            End If

            codeKeyOnDev = ReadIDKeyInFileDevice(pathToDevice)
            ' No ID in the file ends reading without writing STOP-TM.
            If codeKeyOnDev = "" Then
                readFromDevice.Dispose()
                Return
            End If
            allowOrBlock = False

            ' A read ID already present in column 5 of the grid, including rows added earlier in
            ' this same reading, is refused.
            For i As Integer = 0 To (keysZone.RowCount - 1) Step 1
                If (keysZone.Item(5, i).Value = codeKeyOnDev) Then
                    allowOrBlock = True
                End If
            Next i

            ' Запрос есть ли ключ с таким ИД или в портале наличествует такой ключ !!!!
            isKeyUseByInputViaDevice(codeKeyOnDev, numKeyTraided)

            isKeyCodePortalUseByInputViaDevice(codeKeyOnDev, numKeyCodePortTraided)

            If keysZone.RowCount > 0 Then
                ' Путем подсчета количества этих кодов ключей, вычисляем допустима ли такая коинциденция с текущим кодом:
                ' код ключа, код портала
                sqlZapros = "Select count(Ключи.КодКлюча) FROM Ключи WHERE (Ключи.ИД_КЛЮЧА='" + Replace(codeKeyOnDev, "'", "''") + "') and Ключи.КодЗоны in (SELECT Зоны.КодЗоны FROM Зоны WHERE Зоны.КодПрибора=" + codeDev.ToString + " )"

                reader = dataIO_DB.MakeQuery(sqlZapros)

                numKeyTraided = 0
                If reader.Read Then
                    numKeyTraided = reader.GetInt32(0)

                End If
                reader.Close()
                ' Установка числа разрешённых коинциденций в режиме изменения кода ключа, т.к. тогда БД содержит код обновлённого
                '   ключа - в строке таблицы ключей и всегда найдется этот код обновляемого ключа при попытке найти ключ по этому коду
                ' В остальных случаях использования ключа не может быть больше одного
                Try
                    ' CurrentRow can be Nothing at this point, so a failure here leaves
                    ' numRepeatric at 0.
                    If (Not inputValueKey.Visible) And (recTablKeys(1) = keysZone.Item(5, keysZone.CurrentRow.Index).Value) Then
                        numRepeatric = 1
                    Else : numRepeatric = 0
                    End If
                Catch ex As Exception

                End Try

                If numKeyTraided > numRepeatric Then allowOrBlock = True

            End If

            ' The key is accepted only if it is not in the grid and both database counts are zero.
            If (Not allowOrBlock And numKeyTraided = 0 And numKeyCodePortTraided = 0) Then ' это корректный код ключа
                OutInfoKeyInTablKey(codeKeyOnDev)
                readFromDevice.Label3.Text = "                 Ключ успешно считан."
                keysZone.Rows.Item(keysZone.RowCount - 1).Selected = True

            Else

                readFromDevice.Label3.Text = "      Внимание! Такой ключ уже введён!"

            End If
            ' Deleting the ID file means the next pass reads only a newly touched key.
            Kill(pathToDevice + "\" & fileTMCode)

        End While

    End Sub

    ''' <summary>
    ''' Signals the device by creating an empty file named fileName in its root folder and returns
    ''' that folder through pathAndNameFile. It returns 111 when no device is found or when the file
    ''' already exists (in that case the file is deleted and reported), and 0 otherwise, including
    ''' on I/O errors.
    ''' </summary>
    Function WriteNewFile(ByRef pathAndNameFile As String, ByVal fileName As String, ByVal TitleMenu As String) As Integer

        SaveFileDialog_START_TM.FileName = fileName ' ОБЯЗАТЕЛЬНО
        SaveFileDialog_START_TM.Filter = "txt-файлы (*.txt)|*.*"
        SaveFileDialog_START_TM.FilterIndex = 2
        SaveFileDialog_START_TM.Title = TitleMenu

        ' На входе , если нассчитали, то путь для сохранения из корневой директории прибора
        ' else : нужно найти директорию прибора 
        Dim pathToDeviceRoot As String = getPathToDeviceVSPKGSM()

        If pathToDeviceRoot <> "" Then
            SaveFileDialog_START_TM.InitialDirectory = pathToDeviceRoot
        Else
            MsgBox(" Не обнаружено подключение прибора MIRAVIO - ДОМ GSM ! Подключите его и попробуйте снова. ", MsgBoxStyle.Critical, "Внимание!")
            Return 111
        End If

        pathAndNameFile = SaveFileDialog_START_TM.InitialDirectory
        'выясняем наличие файла - если есть TM-CODE.TXT - его удаляем из корневой директории прибора
        If File.Exists(pathAndNameFile + fileTMCode) = True Then File.Delete(pathAndNameFile + fileTMCode)

        ' A fixed three-second pause before the signal file is created.
        System.Threading.Thread.Sleep(3000)
        Try
            If Not File.Exists(pathAndNameFile + SaveFileDialog_START_TM.FileName) Then
                'САМОЕ ГЛАВНОЕ
                Dim writestream As IO.FileStream = File.Create(pathAndNameFile + SaveFileDialog_START_TM.FileName)
                'ЗДЕСЬ ВИДИМО ПЕРЕДАЧА КОМАНДЫ СТАРТА
                writestream.Dispose()
            Else
                File.Delete(pathAndNameFile + SaveFileDialog_START_TM.FileName)
                MsgBox(" Внимание! Сбой у прибора - в корневой директории прибора должен отсутствовать файл " + fileName + " !", MsgBoxStyle.Critical, "Внимание!")

                Return 111
            End If

        Catch ex As Exception
            MsgBox(" Внимание! Прибор был не готов! Пытались проверить наличие служебного файла START_TM .")
            Return 0
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Escape closes the form; the enum is fully qualified because the form's own name is Keys.
    ''' </summary>
    Private Sub Keys_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If

    End Sub


End Class
