' Saves edits from the zone and device grids of the main form to the OleDb database, and puts the
' grids back when an edit is cancelled. The OK handlers run while a grid is in edit mode, shown by
' its New/Change button being disabled. They check the edited cells, write changes with SQL built
' from the cell text, and restore the buttons. They then clear the isExitEditRow flags, which the
' RowValidating handlers read to hold the user on the row being edited. Saving a zone also keeps
' the per-partition PART bit masks and the device relay masks in step with the zone's row
' position. saveChangeMaskInPART builds the section TYPES entries from the ordinals of zones that
' have keys.
Imports System.Data.OleDb
Imports AllaLin.PrjConstants

Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

#Region "------------------------ЛОКАЛЬНЫЕ ПЕРЕМЕННЫЕ----------------------------"

    ''' <summary>
    ''' Length limit for name and notes text; it is also passed to CheckDateSimAndLen, which does
    ''' not test it.
    ''' </summary>
    Private Const maxLenStr As Integer = 255

#End Region

    ''' <summary>
    ''' Builds a bit mask from the ordinal numbers of the current device's zones that have at least
    ''' one key of type 0, then sets TYPES(n) to 6 for each set bit 0 to 5. Example with all PART
    ''' bytes zero: ordinals 1 and 3 give 1 + 4 = 5, so TYPES(0) and TYPES(2) become 6.
    ''' </summary>
    Private Sub saveChangeMaskInPART()
        Dim numDev As Integer   'номер прибора
        Dim typeRecDev As Integer   'ТИП записи (тип фиксиров. составляющей адреса в прибеле PART)
        Dim tmpTypeRec As Integer   'временный тип
        Dim numRowTypeDev As Integer    'строка в KTypeDevice
        Dim tmpNumZone As Integer   'ТИП ЗОНЫ
        Dim tmpNumRazd As Integer   'нЕЗ раздела, соотв. выбранному прибору и тек. записи базы Разделы
        Dim len As Integer
        Dim tmpVal As UInt32
        Dim nByte As Integer
        Dim str As String
        Dim nZone(3) As Integer     ' массив нЗ, соответствующих КодЗоны, входящих в тек.раздел
        Dim nRazd(-1) As Integer ' нР Разделов данного прибора и данной зоне
        Dim tmpNum As UInt32
        Dim rowTypes As Integer
        Dim KodZone(-1) As Integer
        Dim rdr_Klj As OleDbDataReader


        Dim tmpRow As Integer       'счетчик в массиве

        NumDev = tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value
        tmpVal = 0
        rowTypes = 6
        len = 4
        If tableAllDevices(2, tableAllDevices.CurrentRow.Index).Value = "MIRAVIO - ДОМ GSM" Then
            len = 3
            rowTypes = 6
        ElseIf tableAllDevices(2, tableAllDevices.CurrentRow.Index).Value = "MIRAVIO - GSM 03 BM" Then
            len = 2
            rowTypes = 3
        End If
        ' GROUP BY lists each zone code once, however many keys it has.
        str = "SELECT Ключи.КодЗоны FROM Ключи WHERE (Ключи.ТипКлюча = 0) AND (Ключи.КодЗоны in (select Зоны.КодЗоны" _
            & " from Зоны where Зоны.КодПрибора = " & NumDev & " ) ) GROUP BY Ключи.КодЗоны"
        rdr_Klj = dataIO_DB.MakeQuery(str)
        While (rdr_Klj.Read())
            ' The array grows by one element per row read, so it stays empty when the reader
            ' returns nothing, and the method ends at the next check.
            ReDim Preserve KodZone(KodZone.Length)
            KodZone(KodZone.Length - 1) = rdr_Klj.GetInt32(0)
        End While
        If KodZone.Length = 0 Then Exit Sub

        'надо оставить или Разделы выбраного прибора или и оставить плюс новые
        For tmpRow = 0 To KodZone.Length - 1
            str = "SELECT Зоны.ПорядковыйНомер FROM Зоны where Зоны.КодЗоны = " & KodZone(tmpRow)
            rdr_Klj = dataIO_DB.MakeQuery(str)
            While (rdr_Klj.Read())
                ReDim Preserve nRazd(nRazd.Length)
                nRazd(nRazd.Length - 1) = rdr_Klj.GetInt32(0)
            End While
        Next

        ' When any PART byte is non-zero, each ordinal's bit is always added, and so is every
        ' whole PART byte that already contains that bit. Example: ordinal 2 with PART(0) = 6
        ' gives 6 from byte 0 and 2 from the others, so the mask is 6.
        If PrjConstants.configDateDevice.sectionPK.PART(0) Or PrjConstants.configDateDevice.sectionPK.PART(1) _
            Or PrjConstants.configDateDevice.sectionPK.PART(2) Or PrjConstants.configDateDevice.sectionPK.PART(3) Then
            Dim tmpPart As UInt32
            tmpPart = 0&
            For tmpRow = 0 To nRazd.Length - 1
                For nByte = 0 To 3
                    tmpPart = 1 << (nRazd(tmpRow) - 1)
                    If PrjConstants.configDateDevice.sectionPK.PART(nByte) And tmpPart Then
                        tmpVal = tmpVal Or PrjConstants.configDateDevice.sectionPK.PART(nByte)
                    Else
                        tmpVal = tmpVal Or tmpPart
                    End If
                Next
            Next
        Else
            ' With all PART bytes zero, the mask is the sum of 1 << (ordinal - 1) over the
            ' collected ordinals.
            For tmpRow = 0 To nRazd.Length - 1
                tmpVal = tmpVal + (1 << (nRazd(tmpRow) - 1))
            Next
        End If

        ' Only bits 0 to 5 are looked at, so ordinals above 6 never change TYPES; entries are only
        ' set to 6 here, never cleared.
        For nByte = 0 To 5 'новая маска
            If CBool(tmpVal And (1 << nByte)) Then
                PrjConstants.configDateDevice.sectionPK.TYPES(nByte) = 6
            End If
        Next

    End Sub

    ''' <summary>
    ''' Saves the edited zone row when the zone grid is in edit mode. If the zone type changed, it
    ''' then resets the zone's default tactics and removes the zone's row bit from the device relay
    ''' masks.
    ''' </summary>
    Private Sub btnOkZone_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOkZone.MouseDown


        Dim fTakts(8) As Boolean
        Dim KodZonaRec As UInt32   'код записываемой зоны
        Dim nRazdRec As UInt32      'КодРаздела в базе Разделы
        Dim nameZone As String      'наименование зоны
        Dim fRezerv As Boolean
        Dim typeRec1 As String = CStr(4)
        Dim str As String = ""
        Dim rdr_Klj As OleDbDataReader
        Dim tmpOldRazdel As Boolean
        Dim tmpNewRazdel As Boolean
        Dim numCodeZone As Integer
        ' repType 3 gives tmpPartAdres four slots, indices 0 to 3, one PART value per partition.
        Const repType As Integer = 3
        Dim tmpTypeZone As UInt32
        Dim sms As String
        Dim tmpRow As Integer
        Dim tmpRow1 As Integer
        Dim nRele As Integer

        Dim tmpPart As UInt32
        Dim cntRazd As UInt32
        Dim nByte As Integer
        Dim deffRele5Def As UInt32(,)
        ' Replaced by the GetRele result before any use; row 0 holds relay types and row 1 relay
        ' zone masks, as the UPDATE below writes them.
        deffRele5Def = New UInt32(,) {{1, 0, 10, 14}, {0, 0, 0, 0}}

        Dim indZ As Integer
        Dim codeDev As Object = tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value
        Dim changeRowNum As Integer
        ' The zone's row index is its bit position in the PART and relay masks.
        changeRowNum = tableZones.CurrentRow.Index

        Dim tmpPartAdres(repType) As UInt32
        Dim maxRowCount As Integer
        Dim typeDev As String
        ' Limits how many partitions get their PART written back: 4, or 3 for that device type,
        ' and never more than the rows in the divisions grid.
        maxRowCount = 4
        typeDev = Trim(tableAllDevices.Item(2, tableAllDevices.SelectedRows.Item(0).Index).Value)
        If typeDev = "MIRAVIO - ДОМ GSM" Then
            maxRowCount = 3
        End If
        If maxRowCount > tableDivisions.RowCount Then maxRowCount = tableDivisions.RowCount 'число разделов больше числа зон

        ' A disabled New/Change button marks the zone grid as being edited; only then is the row
        ' checked and saved.
        If btnNewChgZone.Enabled = False Then
            Dim tmpNZRazdel As Integer = 0

            Dim tmpNumZone As Integer = 0
            ' Chr(39) is the apostrophe; it is barred because the name and SMS text are placed
            ' inside quoted SQL literals.
            Dim textSplit() As String = {Chr(39)}

            Dim tmpNRazd As Integer = 0
            ' Column 5 holds the partition number, or "-" for none. The 24-hour tactic of the
            ' first zone found in that partition must equal the current zone's, or nothing is
            ' saved; a partition with no zones passes.
            If tableZones.Item(5, tableZones.CurrentRow.Index).Value <> "-" Then  'определяем тактики раздела в новой зоне
                tmpNRazd = tableZones.Item(5, tableZones.CurrentRow.Index).Value
                str = "SELECT Зоны.Т_Круглосуточно FROM Зоны WHERE Зоны.КодРаздела=" & tableDivisions.Item(0, tmpNRazd - 1).Value
                rdr_Klj = dataIO_DB.MakeQuery(str)
                If rdr_Klj.Read() Then
                    tmpOldRazdel = rdr_Klj.GetBoolean(0)
                    str = "Select  Зоны.Т_Круглосуточно FROM Зоны WHERE Зоны.КодЗоны=" & tableZones.Item(0, tableZones.CurrentRow.Index).Value  ' вычитыввем тактику текущей зоны
                    rdr_Klj = dataIO_DB.MakeQuery(str)
                    If rdr_Klj.Read() Then
                        tmpNewRazdel = rdr_Klj.GetBoolean(0)
                    End If
                    If tmpNewRazdel <> tmpOldRazdel Then
                        MsgBox("Внимание! В раздел включаются зоны с одинаковым значением тактики 'Круглосуточно' ! ", MsgBoxStyle.Information, "Внимание!!!")
                        Return
                    End If  ' 'если разрешен переход, то производим запись в БД
                End If
            End If
            If Not CheckDateSimAndLen(tableZones.Item(3, tableZones.CurrentRow.Index).Value, "Наименование", textSplit, maxLenStr) Then Exit Sub
            If Not CheckDateSimAndLen(tableZones.Item(7, tableZones.CurrentRow.Index).Value, "SMS", textSplit, maxLenSMS) Then Exit Sub
            ' CheckDateSimAndLen tests the characters only, so the lengths are tested here.
            If Len(tableZones.Item(3, tableZones.CurrentRow.Index).Value) > maxLenStr Then
                MsgBox("ВНИМАНИЕ! Длина текста поля Наименование не может превышать " & maxLenStr & " символов !", MsgBoxStyle.Information)
                Exit Sub
            End If
            If Len(tableZones.Item(7, tableZones.CurrentRow.Index).Value) > maxLenSMS Then
                MsgBox("ВНИМАНИЕ! Длина текста поля SMS не может превышать 15 символов !", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' The SMS text from column 7 is written straight away, before type, name and partition
            ' are compared.
            str = "update Зоны Set Зоны.SMS = '" & tableZones.Item(7, tableZones.CurrentRow.Index).Value & "'  where Зоны.КодЗоны = " & tableZones.Item(0, tableZones.CurrentRow.Index).Value
            rdr_Klj = dataIO_DB.MakeQuery(str)

            'смена типа раздела и(или) имени зоны
            nRazdRec = 0
            tmpNumZone = tableZones.SelectedRows.Item(0).Index
            ' Leaves edit mode: OK and Cancel are disabled and New/Change is enabled again.
            btnCancelZone.Enabled = False
            btnOkZone.Enabled = False
            btnNewChgZone.Enabled = True

            typeRec1 = tableZones.Item(2, tmpNumZone).Value
            nameZone = tableZones.Item(3, tmpNumZone).Value
            KodZonaRec = tableZones.Item(0, tmpNumZone).Value
            ' tmpNZRazdel is the 1-based partition row, or 0 for none.
            If tableZones.Item(5, tmpNumZone).Value = "-" Then
                tmpNZRazdel = 0
            Else
                tmpNZRazdel = tableZones.Item(5, tmpNumZone).Value
            End If
            tmpTypeZone = dataIO_DB.ConvTypeZoneTextToDig(typeRec1)
            sms = Nothing
            sms = Trim(tableZones.Item(6, tmpNumZone).Value)
            ' When column 6 holds a value and the new type is unused, fire or technological, every
            ' key row of the zone is deleted.
            If (sms <> "-") And (sms <> "") Then
                If tableZones.Item(2, tmpNumZone).Value = "Неиспользуемая" Or tableZones.Item(2, tmpNumZone).Value = "Пожарная" _
                Or tableZones.Item(2, tmpNumZone).Value = "Технологическая" Then
                    str = " DELETE * FROM Ключи WHERE Ключи.КодЗоны = " & KodZonaRec.ToString
                    dataIO_DB.ExecuteQuery(str)
                End If
            End If

            ' recTabZones holds the row's type, name and partition number from before the edit;
            ' the zone is rewritten only if one of them differs.
            If (recTabZones(0) <> typeRec1) Or (recTabZones(1) <> nameZone) _
                Or (CInt(recTabZones(2)) <> tmpNZRazdel) Then
                ' An unused zone that kept its old name gets the generic name, in the grid and in
                ' the database.
                If (typeRec1 = "Неиспользуемая" And recTabZones(1) = nameZone) Then
                    nameZone = "Имя зоны"
                    tableZones.Item(3, tmpNumZone).Value = nameZone
                End If

                ' The partition's database code comes from column 0 of divisions grid row
                ' tmpNZRazdel - 1; 0 means none.
                If tmpNZRazdel > 0 Then nRazdRec = tableDivisions.Item(0, tmpNZRazdel - 1).Value
                dataIO_DB.UpdateZonesPrt1(KodZonaRec, tmpTypeZone, nRazdRec, nameZone) '(code, 
                'tmpTypeZone, nRazdRec, newNameZone)
                If tableZones.Columns.Item(4).Visible Then
                    OutAddValuesInFieldParamtrs(tmpNumZone, tableZones.Rows(tmpNumZone).Cells(2).Value, tableZones.Rows(tmpNumZone).Cells(0).Value) 'и записываем в БД
                End If

            End If

            tableZones.ReadOnly = True
            EnabledOtherTableBtn(tablZones, True)
            ' The first eight characters match both "Охранная" and "Охранная - Точка доступа".
            If Mid(Trim(typeRec1), 1, 8) = "Охранная" Then CalcTypeZone()
            updAftrChngDivOrZone(False, tableAllDevices.SelectedRows.Item(0).Cells(0).Value,
                                            tableDivisions.CurrentRow.Index, tmpNumZone)
            ' Cleared so that the zone grid lets the user move to another row again.
            isExitEditRowZ = False 'разрешаем переход на новую запись

            'шаги 4 и 6
            If (recTabZones(0) <> typeRec1) Or (CInt(recTabZones(2)) <> tmpNZRazdel) Then
                ' PART values are read in ordinal order, so slot n of tmpPartAdres belongs to
                ' partition n + 1.
                str = "Select Разделы.PART FROM Разделы WHERE Разделы.КодПрибора = " & codeDev & " ORDER BY Разделы.ПорядковыйНомер;"
                'получаем значения PART Разделов, а затем обновляем их значения
                rdr_Klj = dataIO_DB.MakeQuery(str)
                tmpRow = 0
                While (rdr_Klj.Read)
                    tmpPartAdres(tmpRow) = rdr_Klj.GetInt32(0)
                    tmpRow = tmpRow + 1
                End While

                'удаление секции из бывшего раздела
                If CInt(recTabZones(2)) > 0 AndAlso ((recTabZones(0) <> typeRec1 _
                    And Not (recTabZones(0) = "Охранная" And typeRec1 = "Охранная - Точка доступа")) _
                    Or (CInt(recTabZones(2)) <> tmpNZRazdel)) Then
                    ' The zone's bit is cleared from its former partition when the partition
                    ' changed, or when the type changed other than from Охранная to Охранная -
                    ' Точка доступа. Masking with 511 minus the bit also drops bits above 8: for
                    ' row 2, 511 - 4 = 507, binary 111111011.
                    tmpPartAdres(CInt(recTabZones(2)) - 1) = tmpPartAdres(CInt(recTabZones(2)) - 1) _
                                And (511 - (1 << changeRowNum))
                End If

                ' The bit is set in the zone's partition, so a type-only change leaves the
                ' membership as it was.
                If tmpNZRazdel > 0 Then
                    tmpPartAdres(tmpNZRazdel - 1) = tmpPartAdres(tmpNZRazdel - 1) Or (1 << changeRowNum)
                End If
                ' PART is written back for the first maxRowCount partitions. Each is matched by
                ' position to a divisions grid row, whose column 0 holds the partition code.
                For tmpRow1 = 0 To maxRowCount - 1
                    str = "update Разделы Set Разделы.PART = " & tmpPartAdres(tmpRow1) & _
                    "  where Разделы.Кодраздела = " & tableDivisions.Item(0, tmpRow1).Value
                    rdr_Klj = dataIO_DB.MakeQuery(str)
                Next
            End If

        End If '/   шаг 9 --- при изменени типа зоны обновляем деф.значения тактик

        ' Outside the edit branch, typeRec1 keeps its initial text "4", so the stored type is then
        ' compared with that text.
        If Not (recTabZones(0) = typeRec1) Then
            numCodeZone = tableZones.Item(0, tableZones.CurrentRow.Index).Value
            'число тактик, которые нужно обновлять, определяем из таблицы зон
            For indZ = 0 To 8
                fTakts(indZ) = False
            Next
            dataIO_DB.SetDefTaktsZone(numCodeZone, fTakts)                'обновляем деф.тактики зоны в БД
            'выполняем сброс связанного данного ключа и связанных выходов
            saveSmsReleInZone(numCodeZone, tableZones.Item(7, tableZones.CurrentRow.Index).Value, False, False, False, False)
            deffRele5Def = dataIO_DB.GetRele(codeDev) 'считываем дефолтное значение Реле
            ' With both settings checked, every relay loses all its zones. Otherwise only this
            ' zone's bit is cleared: row 1 with mask 7 gives 7 And 253 = 5.
            If childSetting.cbResetZoneToRele.Checked AndAlso childExtraOnDevice.doubleRele.Checked Then
                deffRele5Def(1, 0) = 0
                deffRele5Def(1, 1) = 0&
                deffRele5Def(1, 2) = 0
                deffRele5Def(1, 3) = 0
            Else
                deffRele5Def(1, 0) = deffRele5Def(1, 0) And (255 - (1 << changeRowNum))  'сбрасываем только одну зону 
                deffRele5Def(1, 1) = deffRele5Def(1, 1) And (255 - (1 << changeRowNum))  'сбрасываем только одну зону 
                deffRele5Def(1, 2) = deffRele5Def(1, 2) And (255 - (1 << changeRowNum))  'сбрасываем только одну зону 
                deffRele5Def(1, 3) = deffRele5Def(1, 3) And (255 - (1 << changeRowNum))  'сбрасываем только одну зону 
            End If
            ' A relay left with no zones gets its type from releDefault, unless its type is 20.
            For nRele = 0 To maxNRele - 1
                If (deffRele5Def(1, nRele) = 0 And deffRele5Def(0, nRele) <> 20) Then 'нужно сделать сброс значений по умчанию
                    deffRele5Def(0, nRele) = releDefault(nRele, 0)
                End If
            Next

            ' Double and AlternLogicRele are always set to false, together with the four relay
            ' types and masks.
            str = " UPDATE Приборы SET Приборы.Double = false, Приборы.AlternLogicRele = false  " _
                                   & ", Приборы.ТипРеле1 = " & deffRele5Def(0, 0) _
               & ", Приборы.ТипРеле2 = " & deffRele5Def(0, 1) _
               & ", Приборы.ТипРеле3 = " & deffRele5Def(0, 2) _
               & ", Приборы.ТипРеле4 = " & deffRele5Def(0, 3) _
                & ", Приборы.Реле1 = " & deffRele5Def(1, 0) _
               & ", Приборы.Реле2 = " & deffRele5Def(1, 1) _
               & ", Приборы.Реле3 = " & deffRele5Def(1, 2) _
               & ", Приборы.Реле4 = " & deffRele5Def(1, 3) & " WHERE Приборы.КодПРИБОРА=" & codeDev
            rdr_Klj = dataIO_DB.MakeQuery(str)
        End If

    End Sub

    ''' <summary>
    ''' While a device row is being edited (Change button disabled), leaving it is cancelled as long
    ''' as isExitEditRowD is True; the OK and Cancel handlers clear that flag.
    ''' </summary>
    Private Sub tableAllDevices_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles tableAllDevices.RowValidating
        If Not btnChgDevice.Enabled Then
            e.Cancel = isExitEditRowD
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the telephone grid with isExitEditRowT, which btnCancelTelDev_MouseDown
    ''' clears.
    ''' </summary>
    Private Sub tableTel_GrpEvents_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles tableTel_GrpEvents.RowValidating
        If Not btnChgTelDev.Enabled Then
            e.Cancel = isExitEditRowT
        End If
    End Sub

    ''' <summary>
    ''' For partitions the rule also requires the partition panel to be enabled.
    ''' </summary>
    Private Sub tableDivisions_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles tableDivisions.RowValidating
        If (Not btnNewChgDivsn.Enabled) And (SplitVtlDivisionZones.Panel1.Enabled = True) Then
            e.Cancel = isExitEditRowS
        End If
    End Sub

    ''' <summary>
    ''' Returns False and shows a message at the first entry of sim found in text. An empty sim
    ''' array always returns True. maxLength is not tested here: the phone list passes its limit
    ''' of digits, which a number with separators may exceed.
    ''' </summary>
    Private Function CheckDateSimAndLen(ByVal text As String, ByVal nameField As String, ByVal sim() As String, ByVal maxLength As Integer) As Boolean
        Dim nChar As Integer

        ' InStr returns 0 when the entry is not found, so a text of Nothing or "" passes every
        ' entry.
        For nChar = 0 To sim.Length - 1
            If InStr(text, sim(nChar)) <> 0 Then
                MsgBox("ВНИМАНИЕ! В тексте поля " & nameField & " присутствует недопустимый символ" & " (" &
                       sim(nChar) & ") !", MsgBoxStyle.Information)
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Checks the edited device row, then either creates the new device (isPressNew) or writes the
    ''' changed fields of the existing one, and leaves edit mode.
    ''' </summary>
    Private Sub btnOkDevice_MouseDown(sender As Object, e As MouseEventArgs) Handles btnOkDevice.MouseDown

        'редактируем одну запись - выбранного прибора
        Dim nDev As Integer
        Dim changeTypeRecDev As Boolean = False
        Dim tmpText As String = ""
        Dim err As Integer
        Dim account As Integer
        Dim numRowTypeDev As Integer
        Dim strText As Integer
        Dim rdr_Klj As OleDbDataReader
        Dim typeText1 As String
        Dim nText As String
        Dim V_textSplitDev() As String = {"'"}
        Dim err1 As Integer = 0
        Dim tmpRow As Integer

        ВыборТактикиToolStripMenuItem.Enabled = True
        If Not CheckDateSimAndLen(tableAllDevices.Item(3, tableAllDevices.CurrentRow.Index).Value, "Номер прибора", V_textSplitDev, maxLenStr) Then Exit Sub
        ' Only texts of exactly one or two spaces are caught here. Longer blank texts trim to ""
        ' and pass the digit loop below.
        If tableAllDevices.Item(3, tableAllDevices.CurrentRow.Index).Value = " " Or tableAllDevices.Item(3, tableAllDevices.CurrentRow.Index).Value = "  " Then
            MsgBox("ВНИМАНИЕ! В тексте поля 'Номер прибора' присутствует недопустимый символ - пробел!", MsgBoxStyle.Information, "")
            Exit Sub
        End If

        Dim nm As String = ""
        Dim tmpChar1 As String = ""
        Dim tmpI As Integer
        nm = Trim(tableAllDevices.Item(3, tableAllDevices.CurrentRow.Index).Value)

        ' Every character of the trimmed number must be a digit from 0 to 9.
        For tmpI = 1 To nm.Length
            If Not (Mid(nm, tmpI, 1) Like "[0-9]") Then

                MsgBox("Внимание! Поле 'Номер прибора' может содержать только цифровые значения !", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
        Next

        If Not CheckDateSimAndLen(tableAllDevices.Item(5, tableAllDevices.CurrentRow.Index).Value, "Примечание", V_textSplitDev, maxLenStr) Then Exit Sub


        Dim strTel As String
        strTel = tableAllDevices.Item(4, tableAllDevices.CurrentRow.Index).Value
        If strTel Is Nothing Then strTel = ""
        ' The length limit counts digits only, so separators in the phone text don't count;
        ' "error" from GetOnlyDigitInStr stops the save.
        nText = dataIO_DB.GetOnlyDigitInStr(strTel)
        If nText = "error" Then Exit Sub
        If nText.Length > maxLengthTelefWDiv Then
            MsgBox("Внимание! Длинна номера телефона (без разделителей) не может превышать " & maxLengthTelefWDiv & " символов !", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        typeText1 = tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value
        If isPressNew Then 'процедура записи нового прибора в ОЗУ и в БД
            err = CreateNewDeviceTelCalls()

            ' Moves the cursor to the number cell of the last row.
            tableAllDevices.CurrentCell = tableAllDevices.Item(3, tableAllDevices.RowCount - 1)
            ' changeTypeRecDev is True only when the telephone grid has no rows; it is passed to
            ' checkAndUpdate.
            If tableTel_GrpEvents.RowCount < 1 Then
                changeTypeRecDev = True
            End If

            checkAndUpdate(changeTypeRecDev)


            isPressNew = False     ' деактивируем признак нового ввода
            ReSizeTable(isResize)
            УправТеплЗащЗатоплToolStripMenuItem.BackColor = Color.MistyRose
            CntrlHeatProtectFlooding(False)

            btnDelAllDevice.Enabled = True
            ToolStripMenuItem1.Enabled = True
            ToolStripButton5.Enabled = True
        Else
            'вычисляем к-во изменений записей БД (из Зоны и Приборы)
            Dim nRowIn, nRowOut As Integer
            ' Each value is the character at zero-based index 5 of the old or new type text minus
            ' the code of '0'; a '3' there gives 3.
            nRowOut = AscW(recTablDevices_(0)(5)) - 48
            nRowIn = AscW(typeText1(5)) - 48
            IsChangeTypeDev(nRowIn, nRowOut)
            tmpText = tableAllDevices.Item(3, tableAllDevices.CurrentRow.Index).Value
            ' A number of Nothing is stored and shown as "0".
            If tmpText Is Nothing Then
                tmpText = "0"
                tableAllDevices.Item(3, tableAllDevices.CurrentRow.Index).Value = "0"
            End If
            Dim tmp1 As String
            tmp1 = tableAllDevices.Item(5, tableAllDevices.CurrentRow.Index).Value
            ' recTablDevices_ holds type, number, phone and notes from before the edit; the
            ' database is updated only if one of them differs. err is reused here for the numeric
            ' type code.
            If (Not recTablDevices_(0) = typeText1) Or (Not ((recTablDevices_(1))) = tmpText) _
               Or (Not ((recTablDevices_(2))) = strTel) Or (Not ((recTablDevices_(3))) = tmp1) Then

                nDev = tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value
                account = tableAllDevices(1, tableAllDevices.CurrentRow.Index).Value
                err = dataIO_DB.ConvTypeDeviceTextToDig(typeText1, err1)
                dataIO_DB.UpdateDeviceToDB(nDev, account, err, tmpText, strTel, nText, tmp1)
            End If 'если установлен флаг изменения параметров прибора

        End If

        btnCancelDev.Enabled = False
        btnOkDevice.Enabled = False
        btnChgDevice.Enabled = True
        newDevice.Enabled = True
        btnDelDevice.Enabled = True
        btnExtraDevices.Enabled = True
        ' Every row but the last becomes read-only again.
        For tmpRow = 0 To tableAllDevices.Rows.Count - 2
            tableAllDevices.Rows(tmpRow).ReadOnly = True
        Next
        isPressNew = False
        tableAllDevices.ReadOnly = True
        EnabledOtherTableBtn(tablDevice, True)
        strText = tableAllDevices.CurrentRow.Index
        isExitEditRowD = False
        ' nTDevSelect records the selected row for btnCancelDev_MouseDown.
        nTDevSelect = tableAllDevices.SelectedRows.Item(0).Index
        ЗаписьПараметровToolStripMenuItem1.Enabled = True
        tsbWriteConf.Enabled = True
        ' err1, set by ConvTypeDeviceTextToDig, enables the temperature-control menu only for
        ' values 4 to 9.
        err = dataIO_DB.ConvTypeDeviceTextToDig(typeText1, err1)
        If (err1 > 3) And (err1 <= 9) Then КонтрольТемпературыToolStripMenuItem1.Enabled = True Else КонтрольТемпературыToolStripMenuItem1.Enabled = False

    End Sub

    ''' <summary>
    ''' Undoes a device edit: a new row is removed, and an existing row gets its four saved cells
    ''' back from recTablDevices_.
    ''' </summary>
    Private Sub btnCancelDev_MouseDown(sender As Object, e As MouseEventArgs) Handles btnCancelDev.MouseDown
        Dim cntRow As Integer
        btnOkDevice.Enabled = False
        newDevice.Enabled = True
        btnCancelDev.Enabled = False
        ВыборТактикиToolStripMenuItem.Enabled = True
        ' A saved row index that is out of range falls back to row 0 before it is used.
        If nTDevSelect < 0 Or nTDevSelect > tableAllDevices.RowCount - 1 Then nTDevSelect = 0
        If isPressNew Then 'это новый прибор - и его нужно не записывать ,а удалять
            tableAllDevices.Rows.RemoveAt(tableAllDevices.SelectedRows.Item(0).Index)
        Else
            tableAllDevices.Item(2, nTDevSelect).Value = recTablDevices_(0)
            tableAllDevices.Item(3, nTDevSelect).Value = recTablDevices_(1)
            tableAllDevices.Item(4, nTDevSelect).Value = recTablDevices_(2)
            tableAllDevices.Item(5, nTDevSelect).Value = recTablDevices_(3)
        End If
        isExitEditRowD = False
        If tableAllDevices.RowCount > 0 Then
            ' The current cell returns to the saved row, in the same column.
            tableAllDevices.CurrentCell = tableAllDevices.Item(tableAllDevices.CurrentCell.ColumnIndex, nTDevSelect)
            btnChgDevice.Enabled = True
            btnDelDevice.Enabled = True
            EnabledOtherTableBtn(tablDevice, True)

        End If
        isPressNew = False
        tableAllDevices.ReadOnly = True


    End Sub

    ''' <summary>
    ''' Undoes telephone edits by copying every grid row back from recTablAllTelCalls, so that list
    ''' needs at least as many entries as the grid has rows.
    ''' </summary>
    Private Sub btnCancelTelDev_MouseDown(sender As Object, e As MouseEventArgs) Handles btnCancelTelDev.MouseDown
        Dim cntr As Integer
        panelMoveTelCall.Enabled = True
        btnCancelTelDev.Enabled = False
        btnOkTelDev.Enabled = False
        btnChgTelDev.Enabled = True
        btnDelTelDev.Enabled = True

        'загружаем в Таблицу записи, числящиеся в ОЗУ
        Dim i As Integer
        Dim tmpRow1 As Integer

        For i = 0 To tableTel_GrpEvents.RowCount - 1
            tableTel_GrpEvents(2, i).Value = recTablAllTelCalls(i).numTel
            ' The eight group flags go to the columns listed in indGrTelCall.
            For tmpRow1 = 0 To 7
                tableTel_GrpEvents(indGrTelCall(tmpRow1), i).Value = recTablAllTelCalls(i).group(tmpRow1).ToString
            Next
            tableTel_GrpEvents(11, i).Value = recTablAllTelCalls(i).prolongTCall
            tableTel_GrpEvents(13, i).Value = recTablAllTelCalls(i).abonent
            tableTel_GrpEvents(12, i).Value = recTablAllTelCalls(i).numZone
        Next
        tableTel_GrpEvents.ReadOnly = True
        EnabledOtherTableBtn(tablTelCalls, True)
        ' DataGridViewComboBoxDisplayStyle.Nothing hides the drop-down buttons of the combo-box
        ' columns.
        changeStyleDGCombColmn(DataGridViewComboBoxDisplayStyle.Nothing, FlatStyle.Standard)
        isExitEditRowT = False   'восстанавливаем переход на новую строку
        btnDelAllTelDev.Enabled = True
    End Sub

End Class
