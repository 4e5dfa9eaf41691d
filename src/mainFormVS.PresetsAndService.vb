' Applies preset alarm-device configurations to the device selected in tableAllDevices, and adds a
' few service actions. Each preset fills zone types, per-zone mode bitmasks, partition masks and
' relay settings into configDateDevice.sectionPK, then calls CalckTactic. CalckTactic turns those
' values into updates of the Зоны, Разделы and Приборы tables through dataIO_DB and refreshes the
' device view. The other members lock and unlock the main menus while edit panels are open, set
' the device clock by creating a marker file in the device root, and compact the Jet database
' through JRO. The shared state is configDateDevice, the current row of tableAllDevices and
' SaveFileDialog1, and sectionPK must be filled before CalckTactic reads it.
Imports System.IO
Imports System.Data.Odbc
Imports JRO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Imports AllaLin.PrjConstants

Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form


    'Класс доступа к БД

    'Это нужно для функции сжатия - компактирования базы даных

#Region " Блок обновления состояния приборов в МЕНЮ ПРИБОРЫ, ЗОНЫ .... "
    ''' <summary>
    ''' Writes the prepared configDateDevice values to the database for the selected device: six
    ''' zone rows, four partition rows and the device row, then deletes the device's keys and
    ''' refreshes the view. Preconditions: a row must be current in tableAllDevices, and partName
    ''' and partType need at least 4 elements. sectionPK.TYPES needs at least 6 entries, MODE 9,
    ''' PART 4 and RELAY 4x2. numTaktik only decides which zones are bound to the first partition;
    ''' any value other than 1, 5 or 7 leaves every zone with partition 0.
    ''' </summary>
    Private Sub CalckTactic(ByVal partName() As String, ByVal partType() As UInteger, ByVal numTaktik As UInteger)

        Dim nD, nT_Tak, j As Integer
        Dim sqlString, comm, Sql As String
        Dim mD(3) As UInteger   'массив для определения кода 1-го раздела
        Dim typeDevice As String

        ' Column 0 of the current row holds the device key used in every WHERE clause below, and
        ' column 2 holds the device type string.
        nD = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value
        nT_Tak = 0
        typeDevice = CType(tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value, String)

        SetDefColotAllTaktik()

        ' Only mD(0) is ever read; it stays 0 unless the tactic binds zones to a partition.
        For j = 0 To 3
            mD(j) = 0
        Next

        'Для этих тактик определяем код первого раздела
        If (numTaktik = 5) Or (numTaktik = 7) Or (numTaktik = 1) Then

            ' Takes the partition code from the first row of tableDivisions, so that grid must
            ' have at least one row for tactics 1, 5 and 7.
            mD(0) = tableDivisions.Item(0, 0).Value

            ' nT_Tak is the count of leading zones bound to the partition under tactic 5. It is 6
            ' normally and 3 for the typesDevice(4) type, so there zones 1-3 get mD(0) and zones
            ' 4-6 get 0.
            nT_Tak = 6

            If (typeDevice = typesDevice(4)) Then
                nT_Tak = 3
            End If


        End If

        ' Tactic 2 clears the key section here; the other presets already clear it before calling.
        If (numTaktik = 2) Then
            configDateDevice.sectionKey = Nothing
        End If
        ' Each MODE(k) is a bitmask with bit j for zone j+1. The And yields 0 or the bit value
        ' itself, not 0/1. For example, MODE(5)=32 stores 32 in Т_ШПНС for zone 6 (j=5) and 0 for
        ' zones 1-5. The SMS text of every zone is also reset to empty.
        For j = 0 To 5

            'обновляем Типы зон 
            sqlString = "update Зоны Set Зоны.SMS = """" , Зоны.ТипЗоны = " + configDateDevice.sectionPK.TYPES(j).ToString + ", Зоны.Т_РазрешЗадерНаВыхВход = " + (configDateDevice.sectionPK.MODE(0) And (1 << j)).ToString +
                ", Зоны.Т_ЗадержНаВыход =" + (configDateDevice.sectionPK.MODE(1) And (1 << j)).ToString + ", Зоны.Т_ТихаяТревога = " + (configDateDevice.sectionPK.MODE(2) And (1 << j)).ToString +
                ", Зоны.Т_ТревожКнопка = " + (configDateDevice.sectionPK.MODE(3) And (1 << j)).ToString + ", Зоны.Т_Автовзятие =  " + (configDateDevice.sectionPK.MODE(4) And (1 << j)).ToString +
                ", Зоны.Т_ШПНС = " + (configDateDevice.sectionPK.MODE(5) And (1 << j)).ToString + ", Зоны.Т_Круглосуточно = " + (configDateDevice.sectionPK.MODE(6) And (1 << j)).ToString +
                ", Зоны.Т_КонтрольСнятогоШС = " + (configDateDevice.sectionPK.MODE(7) And (1 << j)).ToString + ", Зоны.Т_НеиспрВТС = " + (configDateDevice.sectionPK.MODE(8) And (1 << j)).ToString +
                ", Зоны.КодРаздела = "
            ' Partition binding per tactic: 5 binds zones 1..nT_Tak, 7 binds all six zones, and 1
            ' binds zones 3-5 (j from 2 to 4). Every other case writes 0.
            If ((numTaktik = 5) And (j < nT_Tak)) Then
                sqlString = sqlString + (mD(0)).ToString
            ElseIf (numTaktik = 7) Then
                sqlString = sqlString + (mD(0)).ToString
            ElseIf ((numTaktik = 1) And ((j >= 2) And (j <= 4))) Then
                sqlString = sqlString + (mD(0)).ToString
            Else
                sqlString = sqlString + " 0 "
            End If

            ' Zones are matched by their ordinal number 1-6 within the device, not by their own
            ' key.
            sqlString = sqlString + " where ( Зоны.ПорядковыйНомер = " + (j + 1).ToString + " And Зоны.КодПрибора = " + nD.ToString + ")"
            ' выполняем запрос
            dataIO_DB.MakeNonReaderQuery_ChkErr(sqlString)

        Next

        'обновляем Типы разделов
        For j = 0 To 3
            ' Partitions 1-4 are matched the same way. Single quotes in the name are doubled so
            ' the text stays one SQL string literal.
            comm = "update Разделы set Разделы.ТипРаздела = " + partType(j).ToString + ", Разделы.Наименование = '" + Replace(partName(j), "'", "''") + "', Разделы.PART = " + configDateDevice.sectionPK.PART(j).ToString + " where (Разделы.ПорядковыйНомер = " + (j + 1).ToString + ") AND (Разделы.КодПрибора = " + nD.ToString + " )"
            dataIO_DB.MakeNonReaderQuery_ChkErr(comm)
        Next

        ' GSM call settings and E2 are forced to fixed values here, overriding whatever they held,
        ' before being written to the device row.
        configDateDevice.sectionGSM.UPRAV = 0
        configDateDevice.sectionGSM.POVTOR = 1
        configDateDevice.sectionGSM.PAROL = "00000"
        configDateDevice.sectionPK.E2 = 0
        'обновляем Новые параметры прибора
        comm = "update Приборы set ВремОткрДвериТД=" + configDateDevice.sectionPK.D5.ToString + ", РазрВхЗвонков = " + configDateDevice.sectionGSM.UPRAV.ToString + ", ПовторЗвонков = " + configDateDevice.sectionGSM.POVTOR.ToString +
            ", Пароль = '" + New String(configDateDevice.sectionGSM.PAROL) + "', ЗадерПостОхр = " + configDateDevice.sectionPK.D2.ToString + ", ЗадерТревНарушШС = " + configDateDevice.sectionPK.D3.ToString + ", ЗадерОпрПожЗон = " + configDateDevice.sectionPK.D4.ToString +
            ", РеакШСНаСрабИзв = " + CStr(configDateDevice.sectionPK.D1) + ", ТипРеле1= " + configDateDevice.sectionPK.RELAY(0, 0).ToString + ", Реле1= " + configDateDevice.sectionPK.RELAY(0, 1).ToString + ", ТипРеле2= " + configDateDevice.sectionPK.RELAY(1, 0).ToString +
            ", Реле2= " + configDateDevice.sectionPK.RELAY(1, 1).ToString + ", ТипРеле3= " + configDateDevice.sectionPK.RELAY(2, 0).ToString + ", Реле3= " + configDateDevice.sectionPK.RELAY(2, 1).ToString + ", ТипРеле4= " + configDateDevice.sectionPK.RELAY(3, 0).ToString + ", Реле4= " + configDateDevice.sectionPK.RELAY(3, 1).ToString +
            ", Приборы.DOUBLE  = " + configDateDevice.sectionPK.logicDOUBLE.ToString + ", Приборы.КонтрЦепВншОпов  = " + configDateDevice.sectionPK.E2.ToString + " where КодПРИБОРА=" + nD.ToString
        ' RELAY(i,0) is stored as the relay type and RELAY(i,1) as its value for relays 1-4.
        dataIO_DB.ExecuteQuery(comm)

        'Удаляем все ключи этого прибора
        Sql = " DELETE * FROM Ключи WHERE Ключи.КодЗоны in (select Зоны.КодЗоны from Зоны where Зоны.КодПрибора = " + nD.ToString + " )"
        ' Keys are linked to zones, not devices, so they are selected through the device's zone
        ' codes in a subquery.
        dataIO_DB.ExecuteQuery(Sql)

        'обновляем Состояния всех компонентов системы   по полученным конфигурациям
        updateAfterSelDevice(False, nD)
    End Sub
    ''' <summary>
    ''' Applies the 'Надежная охрана' preset as tactic 1. All zones are type 0, only zone 1 has the
    ''' MODE(0) bit, no partition masks are set, and all four partitions get type 4. The preset
    ''' turns on double logic and then calls TermostabOff. With isOutMassege False it skips the
    ''' confirmation and applies at once. The final message is shown in both cases.
    ''' </summary>
    Private Sub ReliableGuard(ByVal isOutMassege As Boolean)

        Dim nD As Integer
        Dim d5, _Double As Byte
        'Программирование 1-ой Тактики для УО - ИЗВЕЩ

        Dim typeDevice As String
        ' This array has nine elements; CalckTactic reads only the first six.
        Dim zT() As Byte = {0, 0, 0, 0, 0, 0, 0, 0, 0}
        Dim zM() As UInteger = {1, 0, 0, 0, 0, 0, 0, 0, 0}
        Dim zP() As UInteger = {0, 0, 0, 0}
        Dim pName() As String = {" ", " ", " ", " "}
        Dim pТ() As UInteger = {4, 4, 4, 4}
        ' Rows are relays 1-4; column 0 is the relay type and column 1 its value.
        Dim rL(,) As UInteger = {{0, 511}, {0, 511}, {0, 511}, {14, 0}}

        d5 = 0
        ' This is the only preset here that sets logicDOUBLE to 1; the others use 0.
        _Double = 1
        nD = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value

        Dim d As Integer

        If (isOutMassege = True) Then
            d = MsgBox("Выбрана конфигурация прибора: 'Надежная охрана'. Установить её?", vbYesNo, "Выбор конфигурации")
            If (d = DialogResult.No) Then Return
        End If

        configDateDevice.sectionPK.TYPES = zT
        configDateDevice.sectionPK.MODE = zM
        configDateDevice.sectionPK.PART = zP
        configDateDevice.sectionPK.RELAY = rL
        configDateDevice.sectionPK.D5 = d5
        configDateDevice.sectionPK.D2 = 3      'задержка на вход на постановку охраны
        configDateDevice.sectionPK.D3 = 2      'задержка на вход на тревогу по нарушению ШС 
        configDateDevice.sectionPK.D4 = 0      'задержка на опрос пожарных зон
        configDateDevice.sectionPK.D1 = 1      'реакция ШС на срабатывание любого извещателя 1-я тактика 
        configDateDevice.sectionPK.logicDOUBLE = _Double
        configDateDevice.sectionKey = Nothing
        ' sectionPK has to be complete at this point because CalckTactic reads it.
        CalckTactic(pName, pТ, 1)
        TermostabOff(nD)

        MsgBox("Установлена конфигурация прибора: 'Надежная охрана'.", vbOKOnly, "Выбор конфигурации")

    End Sub
    ''' <summary>
    ''' Applies 'Для дома и офиса, вариант 3' as tactic 5, from the menu item or its toolbar icon.
    ''' By default zone 6 is type 3 with MODE(5)=32 (bit of zone 6). PART(0)=31 is binary 11111,
    ''' zones 1-5, and relay 3 {13,32} points at zone 6's bit.
    ''' </summary>
    Private Sub ДляДомаИОфисаВариант3ToolStripMenuItem_Click__(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ДляДомаИОфисаВариант3ToolStripMenuItem.Click, iconForHomeOffice3.Click
        Dim d5, _Double As Byte
        Dim nD As Integer
        Dim typeDevice As String
        Dim zT() As Byte = {0, 0, 0, 0, 0, 3, 2, 2}
        Dim zM() As UInteger = {1, 0, 0, 0, 0, 32, 0, 0, 0}
        Dim zP() As UInteger = {31, 0, 0, 0}
        Dim pName() As String = {" ", " ", " ", " "}
        Dim pТ() As UInteger = {0, 4, 4, 4}
        Dim rL(,) As UInteger = {{1, 0}, {0, 0}, {13, 32}, {14, 0}}

        ' Alternative arrays for the typesDevice(1) device. Zone 4 takes the type-3 role, so
        ' MODE(5)=8 and relay 3's value 8 both refer to zone 4's bit.
        Dim zT1() As Byte = {0, 0, 0, 3, 0, 0, 0, 0}
        Dim zM1() As UInteger = {1, 0, 0, 0, 0, 8, 0, 0, 0}
        Dim rL1(,) As UInteger = {{1, 0}, {0, 0}, {13, 8}, {14, 0}}
        d5 = 0
        _Double = 0
        nD = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value
        typeDevice = CType(tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value, String)
        Dim d As Integer

        d = MsgBox("Выбрана конфигурация прибора: 'Для дома и офиса, вариант 3'. Установить её?", vbYesNo, "")
        If (d = DialogResult.No) Then Return

        ' Assigning the alternative arrays swaps references, so the defaults above are not used
        ' for this device type.
        If typeDevice = typesDevice(1) Then
            'ИЗВЕЩ МДУП - выключаем функцию передеключения тактик
            zT = zT1
            rL = rL1
            zM = zM1
            ' 7 is binary 111, so partition 1 covers zones 1-3 on this device type.
            zP(0) = 7
        End If

        configDateDevice.sectionPK.TYPES = zT
        configDateDevice.sectionPK.MODE = zM
        configDateDevice.sectionPK.PART = zP
        configDateDevice.sectionPK.RELAY = rL
        configDateDevice.sectionPK.D5 = d5
        configDateDevice.sectionPK.D2 = 1      'задержка на вход на постановку охраны
        configDateDevice.sectionPK.D3 = 2      'задержка на вход на тревогу по нарушению ШС 
        configDateDevice.sectionPK.D4 = 0      'задержка на опрос пожарных зон
        configDateDevice.sectionPK.D1 = 1      'реакция ШС на срабатывание любого извещателя 1-я тактика 
        configDateDevice.sectionPK.logicDOUBLE = _Double
        configDateDevice.sectionKey = Nothing
        ' Tactic 5 binds zones 1..nT_Tak to the first partition; see CalckTactic.
        CalckTactic(pName, pТ, 5)

        ДляДомаИОфисаВариант3ToolStripMenuItem.BackColor = Color.MistyRose

        MsgBox("Установлена конфигурация прибора: 'Для дома и офиса, вариант 3'.", vbOKOnly, "")


    End Sub
    ''' <summary>
    ''' Общая часть конфигураций 2, 4, 5 и 6: вопрос, заполнение configDateDevice.sectionPK, CalckTactic,
    ''' выключение термостабилизации (как в "Надежной охране": реле 2 отдано тактике), цвет пункта меню и сообщение.
    ''' </summary>
    Private Sub SetConfigDevice(ByVal nameConf As String, ByVal itemMenu As ToolStripMenuItem, ByVal zT() As Byte, ByVal zM() As UInteger, ByVal zP() As UInteger, ByVal pТ() As UInteger, ByVal rL(,) As UInteger, ByVal d2 As Byte, ByVal numTaktik As UInteger)
        ' Partition names are always written as a single space.
        Dim pName() As String = {" ", " ", " ", " "}
        ' The device key is read before the dialog so TermostabOff gets the same device that
        ' CalckTactic updates.
        Dim nD As Integer = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value

        ' Answering No returns before any state changes.
        If MsgBox("Выбрана конфигурация прибора: '" + nameConf + "'. Установить её?", vbYesNo, "Выбор конфигурации") = vbNo Then Return

        ' The caller's arrays are stored by reference. The handlers below build new arrays on each
        ' call, so nothing is shared between runs.
        configDateDevice.sectionPK.TYPES = zT
        configDateDevice.sectionPK.MODE = zM
        configDateDevice.sectionPK.PART = zP
        configDateDevice.sectionPK.RELAY = rL
        configDateDevice.sectionPK.D5 = 0
        configDateDevice.sectionPK.D2 = d2     'задержка на вход на постановку охраны
        configDateDevice.sectionPK.D3 = 2      'задержка на вход на тревогу по нарушению ШС 
        configDateDevice.sectionPK.D4 = 0      'задержка на опрос пожарных зон
        configDateDevice.sectionPK.D1 = 1      'реакция ШС на срабатывание любого извещателя 1-я тактика 
        configDateDevice.sectionPK.logicDOUBLE = 0
        configDateDevice.sectionKey = Nothing
        ' CalckTactic must run before TermostabOff, and both after sectionPK is filled.
        CalckTactic(pName, pТ, numTaktik)
        TermostabOff(nD)

        ' The chosen menu item is tinted to mark the configuration that was applied last.
        itemMenu.BackColor = Color.MistyRose

        MsgBox("Установлена конфигурация прибора: '" + nameConf + "'.", vbOKOnly, "Выбор конфигурации")
    End Sub
    'Загородный дом: зоны 1-4 охранные (1 - входная дверь с задержкой), 5 - технологическая (протечка), 6 - пожарная; без разделов
    Private Sub ЗагородныйДомToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ЗагородныйДомToolStripMenuItem.Click, iconDacha.Click
        ' Tactic 2 binds no zone to a partition. MODE(5)=16 is zone 5's bit and matches relay 3
        ' {13,16}; relay 1 {1,32} refers to zone 6's bit. d2=3 sets a longer arming delay than the
        ' office presets.
        SetConfigDevice("Загородный дом", ЗагородныйДомToolStripMenuItem, New Byte() {0, 0, 0, 0, 3, 2, 0, 0}, New UInteger() {1, 0, 0, 0, 0, 16, 0, 0, 0},
                        New UInteger() {0, 0, 0, 0}, New UInteger() {4, 4, 4, 4}, New UInteger(,) {{1, 32}, {0, 15}, {13, 16}, {14, 0}}, 3, 2)
    End Sub
    'Охрана от пожара: все 6 зон пожарные в пожарном разделе 1, реле 1 - пожар по всем зонам
    Private Sub ОхранаОтПожараToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ОхранаОтПожараToolStripMenuItem.Click, iconGuardFire.Click
        ' Tactic 7 binds all six zones to the first partition. PART(0)=63 is binary 111111, all
        ' six zones, and partition 1 gets type 2 while the rest get 4.
        SetConfigDevice("Охрана от пожара", ОхранаОтПожараToolStripMenuItem, New Byte() {2, 2, 2, 2, 2, 2, 0, 0}, New UInteger() {0, 0, 0, 0, 0, 0, 0, 0, 0},
                        New UInteger() {63, 0, 0, 0}, New UInteger() {2, 4, 4, 4}, New UInteger(,) {{1, 63}, {0, 0}, {10, 0}, {14, 0}}, 3, 7)
    End Sub
    'Для дома и офиса, вариант 1: все 6 зон охранные (1 - с задержкой) в охранном разделе 1
    Private Sub ДляДомаИОфисаВариант1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ДляДомаИОфисаВариант1ToolStripMenuItem.Click, iconForHomeOffice1.Click
        ' Tactic 5 binds zones 1-6, or 1-3 on the typesDevice(4) device. Relay 2 {0,63} covers all
        ' six zones.
        SetConfigDevice("Для дома и офиса, вариант 1", ДляДомаИОфисаВариант1ToolStripMenuItem, New Byte() {0, 0, 0, 0, 0, 0, 0, 0}, New UInteger() {1, 0, 0, 0, 0, 0, 0, 0, 0},
                        New UInteger() {63, 0, 0, 0}, New UInteger() {0, 4, 4, 4}, New UInteger(,) {{1, 0}, {0, 63}, {10, 0}, {14, 0}}, 1, 5)
    End Sub
    'Для дома и офиса, вариант 2: зоны 1-5 охранные (1 - с задержкой), 6 - пожарная, все в охранном разделе 1
    Private Sub ДляДомаИОфисаВариант2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ДляДомаИОфисаВариант2ToolStripMenuItem.Click, iconForHomeOffice2NotMinZone.Click
        ' Tactic 7 binds all zones. Relay 1 {1,32} refers to zone 6, and relay 2 {0,31} covers
        ' zones 1-5.
        SetConfigDevice("Для дома и офиса, вариант 2", ДляДомаИОфисаВариант2ToolStripMenuItem, New Byte() {0, 0, 0, 0, 0, 2, 0, 0}, New UInteger() {1, 0, 0, 0, 0, 0, 0, 0, 0},
                        New UInteger() {63, 0, 0, 0}, New UInteger() {0, 4, 4, 4}, New UInteger(,) {{1, 32}, {0, 31}, {10, 0}, {14, 0}}, 1, 7)
    End Sub
    ''' <summary>
    ''' Applies 'Управление теплом, контроль протечки' as tactic 8, so CalckTactic binds no zone to
    ''' a partition. Zone 2 is type 3 with MODE(5)=2 (its own bit), and relay 1 {13,2} points at
    ''' that bit. Afterwards it writes thermostat settings, labels the type-3 zones and refreshes
    ''' the zone list. isOutMassege False skips only the first dialog.
    ''' </summary>
    Private Sub ManageHeat(ByVal isOutMassege As Boolean)

        Dim nD As Integer
        Dim d5, _Double As Byte
        Dim typeDevice As String
        Dim sqlStr As String
        Dim zT() As Byte = {0, 3, 0, 0, 0, 0, 2, 2}
        Dim zM() As UInteger = {1, 0, 0, 0, 0, 2, 0, 0, 0}
        ' 60 is binary 111100, zones 3-6.
        Dim zP() As UInteger = {60, 0, 0, 0}
        Dim pName() As String = {" ", " ", " ", " "}
        Dim pТ() As UInteger = {0, 4, 4, 4}
        Dim rL(,) As UInteger = {{13, 2}, {20, 0}, {10, 0}, {14, 0}}


        Dim d As Integer

        d5 = 0
        _Double = 0
        nD = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value
        typeDevice = CType(tableAllDevices.Item(2, tableAllDevices.CurrentRow.Index).Value, String)

        ' Device types narrow the mask: 12 (binary 1100) leaves zones 3-4 for typesDevice(4), and
        ' typesDevice(3) gets no zones.
        If typeDevice = typesDevice(4) Then
            zP(0) = 12
        ElseIf typeDevice = typesDevice(3) Then
            zP(0) = 0
        End If


        If (isOutMassege = True) Then
            d = MsgBox("Выбрана конфигурация прибора: 'Управление теплом, контроль протечки'. Установить её?", vbYesNo, "Выбор конфигурации")
            If (d = DialogResult.No) Then Return
        End If

        configDateDevice.sectionPK.TYPES = zT
        configDateDevice.sectionPK.MODE = zM
        configDateDevice.sectionPK.PART = zP
        configDateDevice.sectionPK.RELAY = rL
        configDateDevice.sectionPK.D2 = 1 'задержка на вход на постановку/снятие охраны или выхол на улицу
        configDateDevice.sectionPK.D3 = 2 ' задержка на вход на тревогу по нарушению (2 - секунды)
        configDateDevice.sectionPK.D1 = 1 ' реакция ШС на срабатывание любого извещателя 1-я тактика (тревога)
        configDateDevice.sectionPK.D4 = 0 'задержка на опрос пожарных зон
        configDateDevice.sectionPK.D5 = d5 'время отрытия двери таммбурка
        configDateDevice.sectionPK.logicDOUBLE = _Double
        configDateDevice.sectionKey = Nothing
        CalckTactic(pName, pТ, 8)

        ' UseTherm(4) declares five flags, indices 0-4, and pointsTheremostat(7) eight values,
        ' indices 0-7. Both are passed whole to UpdateDeviceTemperatures.
        Dim UseTherm(4) As Boolean
        Dim pointsTheremostat(7) As Integer
        'Настраиваем время размыкания и подятия температуры 1 и 2 Реле 
        'Вкл. РЕле 1 и устанавливаем пирог - выключать на 10 или 13 далее, а включать на 35
        'Вкл Реле 4 - Монитоанние протечки по Реле


        UseTherm(0) = True
        UseTherm(1) = False
        UseTherm(2) = False
        UseTherm(3) = True
        UseTherm(4) = True

        pointsTheremostat(0) = 1
        pointsTheremostat(1) = 10
        pointsTheremostat(2) = 35
        pointsTheremostat(3) = 0
        pointsTheremostat(4) = 0
        pointsTheremostat(5) = 0

        pointsTheremostat(6) = 0
        pointsTheremostat(7) = 20

        'включаем Термо-стабилизацию реле 1 и задаём перемещаем на Включение на 35 град и 
        'и на выключение - на 10 , 13 или 1 градусов  для 2-х разрядов Т1 и Т2 или 1 разряда
        dataIO_DB.UpdateDeviceTemperatures(nD, UseTherm, pointsTheremostat)

        'Включаем параметр Protochka
        sqlStr = "update Зоны SET Зоны.SMS =  ""Протечка воды""  where (Зоны.КодПрибора=" + nD.ToString + ")  and (Зоны.ТипЗоны=3 )"
        ' This runs after CalckTactic because CalckTactic clears SMS and rewrites ТипЗоны for
        ' every zone. Run first, the text would be erased.
        dataIO_DB.MakeNonReaderQuery_ChkErr(sqlStr)

        ' Reloads the zone list of this device so the new SMS text and types are shown.
        selectZones(False, nD.ToString, 0)

        MsgBox("Установлена конфигурация прибора: 'Управление теплом, контроль протечки'.", vbOKOnly, "Выбор конфигурации")

        УправТеплЗащЗатоплToolStripMenuItem.BackColor = Color.MistyRose

    End Sub
#End Region

    ''' <summary>
    ''' Shows the about dialog modally; the form waits until it closes.
    ''' </summary>
    Private Sub ОПрограммеToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ОПрограммеToolStripMenuItem.Click, ToolStripButton6.Click
        Dim frmAbout As New fAbout
        frmAbout.ShowDialog()

    End Sub

#Region "  Вкл-Выкл блокировки главного меню при выводе всплывающего/плавающего окна"
    ''' <summary>
    ''' Disables the configuration and tactic menus when any edit panel opens, so a preset cannot
    ''' overwrite the record being edited.
    ''' </summary>
    Private Sub BlockMenu_(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnNewChgDivsn.Click, btnChgDevice.Click, newDevice.Click, btnChgTelDev.Click, moveRecTelCall.Click, btnNewChgZone.Click
        КонфигурацияToolStripMenuItem.Enabled = False
        ВыборТактикиToolStripMenuItem.Enabled = False
    End Sub
    ''' <summary>
    ''' Re-enables the menus on MouseDown of the OK/Cancel buttons, which fires before their Click
    ''' handlers.
    ''' </summary>
    Private Sub OFFBlockMenu_(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles btnOkTelDev.MouseDown, btnCancelTelDev.MouseDown, btnOkDevice.MouseDown, btnCancelDev.MouseDown, btnCancelZone.MouseDown, btnOkZone.MouseDown, btnOkDivsn.MouseDown, btnCancelDivsn.MouseDown
        КонфигурацияToolStripMenuItem.Enabled = True
        ВыборТактикиToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' The move buttons re-enable the menus on Click rather than MouseDown; every button handled by
    ''' BlockMenu_ has a matching unlock here or above.
    ''' </summary>
    Private Sub OFFBlockMenu__(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelMoveRecTelCall.Click, okMoveRecTelCall.Click
        КонфигурацияToolStripMenuItem.Enabled = True
        ВыборТактикиToolStripMenuItem.Enabled = True
    End Sub

#End Region

    ''' <summary>
    ''' Shows a fixed success message and reads nothing itself.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(" Конфигурация прибора успешно прочитана из файла !")
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then sets the device clock by creating the TIME-GSM.TXT marker file
    ''' in the device root.
    ''' </summary>
    Private Sub УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1.Click, УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.Click
        Dim i As Integer

        i = MsgBox("Желаете установить часы реального времени прибора?", vbYesNo, "Установка часов")
        If i = vbNo Then Return
        btnCreatFileOnDevice("TIME-GSM.TXT", "           ДЛЯ УСТАНОВКИ ЧАСОВ РЕАЛЬНОГО ВРЕМЕНИ ПРИБОРА, УКАЖИТЕ ПУТЬ ДО НЕГО. " + _
                               "Должен быть в корневом каталоге, памяти прибора MIRAVIO - ДОМ GSM ")
    End Sub
    ''' <summary>
    ''' Creates the requested file on the device, shows WaitRestartDevice modally while the device
    ''' works, then reports success. Any non-zero result from WriteNewFile stops it before the wait
    ''' dialog.
    ''' </summary>
    Private Sub btnCreatFileOnDevice(ByVal fileName As String, ByVal TitleMenu As String)

        Dim pathAndNameFile As String
        Dim WaitRestartD As WaitRestartDevice
        Dim res As Integer

        pathAndNameFile = ""
        ' pathAndNameFile is filled ByRef with the device directory, but only the return code is
        ' used here.
        res = WriteNewFile(pathAndNameFile, fileName, TitleMenu)
        If (res <> 0) Then
            Return
        End If

        WaitRestartD = New WaitRestartDevice
        WaitRestartD.Label2.Text = "Выполняется установка часов реального времени"
        WaitRestartD.Label3.Text = "    Не отключайте прибор от компьютера!"
        WaitRestartD.ShowDialog()

        If (fileName = "TIME-GSM.TXT") Then
            ' Today and TimeString are the computer's current date and time at the moment the
            ' message is shown.
            MsgBox("   Успешно установлено новое значение, часов реального времени прибора." + vbNewLine + vbTab + vbTab + "           Дата: " + Today + "      Время: " + TimeString, vbOKOnly, "Установка времени")
        End If

    End Sub

    ''' <summary>
    ''' Creates an empty file named fileName in the device directory and returns 0, or returns 111
    ''' after a message. SaveFileDialog1 is configured but never shown; only its InitialDirectory
    ''' and FileName form the path.
    ''' </summary>
    Public Function WriteNewFile(ByRef pathAndNameFile As String, ByVal fileName As String, ByVal TitleMenu As String) As Integer
        Dim pathToDevice As String

        SaveFileDialog1.FileName = fileName
        SaveFileDialog1.Filter = "txt-файлы (*.txt)|*.*"
        SaveFileDialog1.FilterIndex = 2
        SaveFileDialog1.Title = TitleMenu
        pathToDevice = getPathToDeviceVSPKGSM()

        ' In VB string comparison Nothing equals "", so an empty path also counts as no device
        ' found.
        If (Not pathToDevice = vbNullString) Then     'если найден путь до прибора
            SaveFileDialog1.InitialDirectory = pathToDevice
        Else
            MsgBox(" Не обнаружено подключение прибора MIRAVIO - ДОМ GSM ! Подключите его и попробуйте снова. ", MsgBoxStyle.Critical, "Внимание!")
            Return 111
        End If

        ' The directory and file name are joined by plain concatenation, so the device path must
        ' already end with a separator.
        pathAndNameFile = SaveFileDialog1.InitialDirectory

        ' An existing file counts as a failure, so the device must not already hold the marker
        ' file.
        If (Not File.Exists(pathAndNameFile + SaveFileDialog1.FileName)) Then
            ' Disposing the returned stream at once closes the handle, leaving an empty, unlocked
            ' file.
            File.Create(pathAndNameFile + SaveFileDialog1.FileName).Dispose()
        Else
            MsgBox(" Внимание! Сбой у прибора - в корневой директории прибора должен отсутствовать файл " + fileName + " !", MsgBoxStyle.Critical, "Внимание!")
            Return 111
        End If

        Return 0
    End Function

#Region " Блок Сжатие - compression Database "

    ''' <summary>
    ''' Compacts the working database in place. The connection is closed so the file is not open
    ''' during compaction, a leftover copy at pathToCopyDBS is deleted, and the connection is
    ''' reopened whatever the outcome.
    ''' </summary>
    Public Sub compressionDB()
        Dim coppyDBS As String

        dataIO_DB.CloseConnectToDB()

        coppyDBS = pathToCopyDBS
        ' Dir returns an empty string when the file is absent.
        If (Dir(coppyDBS) <> vbNullString) Then Kill(coppyDBS)
        runCompressionDB(pathToDBS, coppyDBS, prl, 1)

        dataIO_DB.OpenConnectDB()
    End Sub


    ''' <summary>
    ''' Compacts oldName into newName with JRO, with both files opened with the same password, then
    ''' deletes oldName and renames newName to it. A COMException from compaction or any exception
    ''' from the file swap shows its message and returns False. The wait cursor is restored on every
    ''' exit path.
    ''' </summary>
    Private Function runCompressionDB(ByVal oldName As String, ByVal newName As String, ByVal password As String, ByVal typeDataBase As Byte) As Boolean

        Dim strProvider As String

        Me.Cursor = Cursors.WaitCursor
        jro = New JetEngineClass

        Try
            'Create Provider
            strProvider = driverInfo & oldName & ";Jet OLEDB:Database Password=" & password & ";"
            Me.jro.CompactDatabase(strProvider, driverInfo & newName & ";Jet OLEDB:Database Password=" & password & ";")
        Catch excom As COMException
            MsgBox(excom.Message, MsgBoxStyle.Exclamation, Nothing)
            Me.Cursor = Cursors.Default
            Return False
        End Try

        Try
            ' The original is deleted only after compaction succeeded, so a failed compaction
            ' leaves it untouched.
            System.IO.File.Delete(oldName)
            System.IO.File.Move(newName, oldName)
        Catch exi As Exception
            MsgBox(exi.Message, MsgBoxStyle.Exclamation, Nothing)
            Me.Cursor = Cursors.Default
            Return False
        End Try

        Me.Cursor = Cursors.Default

        Return True
    End Function


    ''' <summary>
    ''' Asks for a path for a database copy. Cancelling falls back to pathToCopyDBS. If the file
    ''' exists, the user must confirm its deletion, otherwise -111 is returned. Returns 0 when
    ''' newPathNameFile is ready to be written.
    ''' </summary>
    Private Function CreatePathNameDB(ByRef newPathNameFile As String) As Integer
        Dim nameD As String

        nameD = ""      'для нового имени сжатого файла (компактированная БД)
        newPathNameFile = ""

        SaveFileDialog1.InitialDirectory = pathToCopyDBS
        SaveFileDialog1.FileName = "ZalrariaGSM.vbd"
        SaveFileDialog1.Filter = "vbd-файлы (*.vdb)|*.vbd|Все файлы (*.*)|*.*"
        SaveFileDialog1.Title = "Укажите путь до базы данных (БД) и новое имя БД куда будет скопирована рабочая БД."
        ' FilterIndex is 1-based, so 2 selects 'Все файлы (*.*)'.
        SaveFileDialog1.FilterIndex = 2

        If Not SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            newPathNameFile = pathToCopyDBS
        Else
            newPathNameFile = SaveFileDialog1.FileName
        End If

        If System.IO.File.Exists(newPathNameFile) Then
            Dim nx As Integer
            nx = MsgBox(" Файл (база данных - '" + newPathNameFile + "') с таким именем уже существует. После его удаления, восстановить данные будет невозможно! Все равно удалить этот файл?", MsgBoxStyle.YesNo)
            If (nx = MsgBoxResult.Yes) Then
                Kill(newPathNameFile)
            Else
                Return -111
            End If
        End If

        Return 0
    End Function
#End Region

End Class
