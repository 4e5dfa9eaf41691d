''' <summary>
''' Работа с базой ZalrariaGSM: зоны, ключи, реле и температуры (этот файл). Запросы с параметрами
''' "?" идут через ExecParams / RowsParams / ValueParams из workWithDB.vb.
''' </summary>
Partial Public Class workWithDB

    ' Тактики зоны в порядке индексов MODE (CalckTactic, SetDefTaktsZone)
    Private Shared ReadOnly zoneTactCols() As String = {"Т_РазрешЗадерНаВыхВход", "Т_ЗадержНаВыход", "Т_ТихаяТревога", "Т_ТревожКнопка",
        "Т_Автовзятие", "Т_ШПНС", "Т_Круглосуточно", "Т_КонтрольСнятогоШС", "Т_НеиспрВТС"}
    ' Флаги формы охранной зоны 0..6; флаг 1 ("задержка 0 зона открытия") - обратный Т_ЗадержНаВыход
    ' ("пауза при выходе")
    Private Shared ReadOnly alarmCols() As String = {"Т_РазрешЗадерНаВыхВход", "Т_ЗадержНаВыход", "Т_ТревожКнопка", "Т_ТихаяТревога",
        "Т_КонтрольСнятогоШС", "Т_Автовзятие", "Т_Круглосуточно"}
    ' Поля температур: флаги 0..4 и значения 0..7 UpdateDeviceTemperatures
    Private Const temprFlagCols As String = "ДоступВыборТермЗона1, ДоступВыборТермЗона2, ДоступВыборТермЗона3, ДоступВыборТермостблзр, НагревОхлажд"
    Private Const temprValueCols As String = "ПривязкаТермстаблзКЗоне, ТемперМинЗона1, ТемперМаксЗона1, ТемперМинЗона2, ТемперМаксЗона2, ТемперМинЗона3, ТемперМаксЗона3, ТемперТермстаблзатра"
    Private Const keysOfDevice As String = " FROM Ключи WHERE КодЗоны IN (SELECT КодЗоны FROM Зоны WHERE КодПрибора = ?)"
    Private Const minZonesOfDevice As Integer = 6
    Private Const maxZonesOfDevice As Integer = 9

#Region " Зоны "
    ''' <summary>
    ''' Зоны прибора по ПорядковыйНомер, массив (строка, столбец) не меньше 9 строк: 0 КодЗоны,
    ''' 1 ПорядковыйНомер, 2 тип (текст PrjConstants.typesZone, 6 - "Охранная"), 3 Наименование,
    ''' 5 КодРаздела, 7 SMS; 4 и 6 не заполняются. Без записей (0,0) = Nothing.
    ''' </summary>
    Public Function GetZones1(codeDev As String) As String(,)
        Dim rows As List(Of Object()) = RowsParams("SELECT КодЗоны, ПорядковыйНомер, ТипЗоны, Наименование, КодРаздела, SMS FROM Зоны WHERE КодПрибора = ? ORDER BY ПорядковыйНомер, КодЗоны", DbInt(codeDev))
        Dim res(Math.Max(rows.Count, maxZonesOfDevice) - 1, 7) As String
        For j As Integer = 0 To rows.Count - 1
            res(j, 0) = DbText(rows(j)(0))
            res(j, 1) = DbText(rows(j)(1))
            res(j, 2) = ZoneTypeText(DbInt(rows(j)(2)))
            res(j, 3) = DbText(rows(j)(3))
            res(j, 5) = DbText(rows(j)(4))
            res(j, 7) = If(DbText(rows(j)(5)), "")
        Next
        Return res
    End Function

    ' Текст типа зоны по коду; 6 (охранная с ключами в конфигурации) - "Охранная", неизвестный - ""
    Private Shared Function ZoneTypeText(code As Integer) As String
        If code = 6 Then code = 0
        If code >= 0 And code < PrjConstants.typesZone.Length Then Return PrjConstants.typesZone(code)
        Return ""
    End Function

    ''' <summary>ТипЗоны зон прибора по ПорядковыйНомер; 9 элементов, недостающие - 4 (не используется).</summary>
    Public Function GetTypeZones(codeDevice As UInt32) As Integer()
        Dim rows As List(Of Object()) = RowsParams("SELECT ТипЗоны FROM Зоны WHERE КодПрибора = ? ORDER BY ПорядковыйНомер, КодЗоны", CInt(codeDevice))
        Dim res(Math.Max(rows.Count, maxZonesOfDevice) - 1) As Integer
        For j As Integer = 0 To res.Length - 1
            If j < rows.Count Then res(j) = DbInt(rows(j)(0)) Else res(j) = 4
        Next
        Return res
    End Function

    ''' <summary>
    ''' Зоны нового прибора, ПорядковыйНомер 1..N: N - число зон его типа (код типа Mod 100), не меньше 6.
    ''' Неиспользуемые, без раздела, имя "Имя зоны", SMS "", тактики сброшены.
    ''' </summary>
    Public Sub InsertNewZones(code As UInteger)
        Dim n As Integer = DbInt(ValueParams("SELECT ТипПрибора FROM Приборы WHERE КодПРИБОРА = ?", CInt(code))) Mod 100
        If n < minZonesOfDevice Or n > maxZonesOfDevice Then n = minZonesOfDevice
        For k As Integer = 1 To n
            ExecParams("INSERT INTO Зоны (КодПрибора, КодРаздела, ПорядковыйНомер, ТипЗоны, Наименование, SMS) VALUES (?, ?, ?, ?, ?, ?)",
                       CInt(code), 0, k, 4, "Имя зоны", "")
        Next
    End Sub

    ''' <summary>Удаляет зоны прибора (ключи удаляются до этого); возвращает число удалённых записей.</summary>
    Public Function DelZonesDev(code As String) As UInteger
        Return CUInt(Math.Max(0, ExecParams("DELETE FROM Зоны WHERE КодПрибора = ?", DbInt(code))))
    End Function

    ''' <summary>
    ''' Тип, раздел (КодРаздела, 0 - без раздела) и наименование зоны. Неизвестный тип (больше 4,
    ''' например 999 ConvTypeZoneTextToDig) не записывается.
    ''' </summary>
    Public Sub UpdateZonesPrt1(zoneCode As UInt32, typeCode As UInt32, divisionCode As UInt32, name As String)
        If typeCode > 4 Then
            ExecParams("UPDATE Зоны SET КодРаздела = ?, Наименование = ? WHERE КодЗоны = ?", CInt(divisionCode), If(name, ""), CInt(zoneCode))
        Else
            ExecParams("UPDATE Зоны SET ТипЗоны = ?, КодРаздела = ?, Наименование = ? WHERE КодЗоны = ?", CInt(typeCode), CInt(divisionCode), If(name, ""), CInt(zoneCode))
        End If
    End Sub

    ''' <summary>Записывает 9 тактик зоны в порядке MODE (0 Т_РазрешЗадерНаВыхВход ... 8 Т_НеиспрВТС).</summary>
    Public Sub SetDefTaktsZone(zoneCode As Integer, flags As Boolean())
        UpdateZoneFlags(zoneCode, zoneTactCols, flags)
    End Sub

    ' UPDATE Зоны SET cols(k) = flags(k) WHERE КодЗоны = zoneCode; недостающие флаги - False
    Private Sub UpdateZoneFlags(zoneCode As Integer, cols() As String, flags As Boolean())
        Dim vals As New List(Of Object)
        For k As Integer = 0 To cols.Length - 1
            vals.Add(flags IsNot Nothing AndAlso k < flags.Length AndAlso flags(k))
        Next
        vals.Add(zoneCode)
        ExecParams("UPDATE Зоны SET " & String.Join(" = ?, ", cols) & " = ? WHERE КодЗоны = ?", vals.ToArray())
    End Sub

    ' Значения полей cols зоны как Да/Нет; Nothing, если зоны нет
    Private Function ReadZoneFlags(zoneCode As Integer, cols() As String) As Boolean()
        Dim rows As List(Of Object()) = RowsParams("SELECT " & String.Join(", ", cols) & " FROM Зоны WHERE КодЗоны = ?", zoneCode)
        If rows.Count = 0 Then Return Nothing
        Dim res(cols.Length - 1) As Boolean
        For k As Integer = 0 To cols.Length - 1
            res(k) = DbFlag(rows(0)(k))
        Next
        Return res
    End Function

    ''' <summary>Номер (ПорядковыйНомер) раздела зоны текстом; "-", если зона без раздела.</summary>
    Public Function GetNumDivForZone(zoneCode As String) As String
        Dim num As Object = ValueParams("SELECT ПорядковыйНомер FROM Разделы WHERE КодРаздела IN (SELECT КодРаздела FROM Зоны WHERE КодЗоны = ?)", DbInt(zoneCode))
        If DbInt(num) < 1 Then Return "-"
        Return DbInt(num).ToString
    End Function

    ''' <summary>Текст столбца "Параметры" для охранной зоны: включённые тактики; Nothing, если зоны нет.</summary>
    Public Function GetAddParmsZoneAlrmForScr(zoneCode As UInt32) As String
        Dim f As Boolean() = GetAlarmFlags(CInt(zoneCode))
        If f Is Nothing Then Return Nothing
        Return ScrText(New String() {"задержка на вход/выход", "задержка 0 зона открытия", "тревожная кнопка", "тихая тревога",
                                     "блокировка при обрыве", "автовзятие", "круглосуточная"}, f)
    End Function

    ''' <summary>Текст столбца "Параметры" для пожарной зоны; Nothing, если зоны нет.</summary>
    Public Function GetAddParmsZoneFireForScr(zoneCode As UInt32) As String
        Dim verif As Integer, is24h As Boolean, autoset As Boolean, bigPower As Boolean
        If GetAddParamsZoneFire(CInt(zoneCode), verif, is24h, autoset, bigPower) <> 0 Then Return Nothing
        Dim s As String = ScrText(New String() {"автовзятие", "круглосуточная", "ШС большой мощности"}, New Boolean() {autoset, is24h, bigPower})
        If verif > 0 Then s &= "Верификаций: " & verif & ". "
        Return s
    End Function

    ''' <summary>Текст столбца "Параметры" для технологической зоны; Nothing, если зоны нет.</summary>
    Public Function GetAddParmsZoneTechForScr(zoneCode As UInt32) As String
        Dim is24h As Boolean, failVTS As Boolean, fixActiv As Boolean
        If GetAddParamsZoneTech(zoneCode, is24h, failVTS, fixActiv) <> 0 Then Return Nothing
        Return ScrText(New String() {"круглосуточная", "неисправность внешнего РИП", "фиксация срабатывания"}, New Boolean() {is24h, failVTS, fixActiv})
    End Function

    ' Названия включённых флагов через запятую с точкой в конце ("автовзятие, круглосуточная. "); ни одного - ""
    Private Shared Function ScrText(names() As String, flags() As Boolean) As String
        Dim parts As New List(Of String)
        For k As Integer = 0 To names.Length - 1
            If flags(k) Then parts.Add(names(k))
        Next
        If parts.Count = 0 Then Return ""
        Dim s As String = String.Join(", ", parts)
        Return UCase(Left(s, 1)) & Mid(s, 2) & ". "
    End Function

    ''' <summary>Реле прибора, за которыми закреплена зона, и SMS зоны: "Реле: 1, 3. SMS: текст."; "" - ни того, ни другого.</summary>
    Public Function GetSMSAndReleZone(zoneCode As UInt32) As String
        Dim z As Object() = ReadZoneRele(CInt(zoneCode))
        If z Is Nothing Then Return ""
        Dim s As String = ""
        Dim bit As Integer = DbInt(z(0)) - 1
        Dim reles As New List(Of String)
        For k As Integer = 1 To PrjConstants.maxNRele
            If bit >= 0 AndAlso bit < 16 AndAlso (DbInt(z(2 + k)) And (1 << bit)) <> 0 Then reles.Add(k.ToString)
        Next
        If reles.Count > 0 Then s = "Реле: " & String.Join(", ", reles) & ". "
        If Trim(DbText(z(1))) <> "" Then s &= "SMS: " & Trim(DbText(z(1))) & "."
        Return s
    End Function

    ' Зона и реле её прибора: 0 ПорядковыйНомер, 1 SMS, 2 КодПрибора, 3..6 Реле1..Реле4; Nothing, если зоны нет
    Private Function ReadZoneRele(zoneCode As Integer) As Object()
        Dim rows As List(Of Object()) = RowsParams("SELECT Зоны.ПорядковыйНомер, Зоны.SMS, Зоны.КодПрибора, Приборы.Реле1, Приборы.Реле2, Приборы.Реле3, Приборы.Реле4 " &
                                                  "FROM Зоны, Приборы WHERE Зоны.КодПрибора = Приборы.КодПРИБОРА AND Зоны.КодЗоны = ?", zoneCode)
        If rows.Count = 0 Then Return Nothing
        Return rows(0)
    End Function

    ''' <summary>
    ''' Флаги формы охранной зоны: 0 задержка на вход/выход, 1 "задержка 0 зона открытия" (= Not
    ''' Т_ЗадержНаВыход), 2 тревожная кнопка, 3 тихая тревога, 4 блокировка при обрыве
    ''' (Т_КонтрольСнятогоШС), 5 автовзятие, 6 круглосуточная. Зоны нет - 7 x False.
    ''' </summary>
    Public Function GetAddParamsZoneAlarm(zoneCode As Integer) As Boolean()
        Dim f As Boolean() = GetAlarmFlags(zoneCode)
        If f Is Nothing Then Return New Boolean(alarmCols.Length - 1) {}
        Return f
    End Function

    Private Function GetAlarmFlags(zoneCode As Integer) As Boolean()
        Dim f As Boolean() = ReadZoneFlags(zoneCode, alarmCols)
        If f IsNot Nothing Then f(1) = Not f(1)
        Return f
    End Function

    ''' <summary>Сохраняет 7 флагов формы охранной зоны (раскладка - как у GetAddParamsZoneAlarm).</summary>
    Public Sub UpdateAddParmsZoneAlarm(zoneCode As UInteger, flags As Boolean())
        Dim f(alarmCols.Length - 1) As Boolean
        For k As Integer = 0 To f.Length - 1
            f(k) = flags IsNot Nothing AndAlso k < flags.Length AndAlso flags(k)
        Next
        f(1) = Not f(1)
        UpdateZoneFlags(CInt(zoneCode), alarmCols, f)
    End Sub

    ''' <summary>
    ''' Пожарная зона: число верификаций (ЧислоВерификаций), круглосуточная, автовзятие, ШС большой
    ''' мощности (Т_ШПНС). 0 - прочитано, 1 - зоны нет (аргументы не меняются).
    ''' </summary>
    Public Function GetAddParamsZoneFire(zoneCode As Integer, ByRef verifCount As Integer, ByRef is24h As Boolean, ByRef autoset As Boolean, ByRef bigPowerLoop As Boolean) As Integer
        Dim rows As List(Of Object()) = RowsParams("SELECT ЧислоВерификаций, Т_Круглосуточно, Т_Автовзятие, Т_ШПНС FROM Зоны WHERE КодЗоны = ?", zoneCode)
        If rows.Count = 0 Then Return 1
        verifCount = DbInt(rows(0)(0))
        is24h = DbFlag(rows(0)(1))
        autoset = DbFlag(rows(0)(2))
        bigPowerLoop = DbFlag(rows(0)(3))
        Return 0
    End Function

    Public Sub UpdateAddParmsZoneFire(zoneCode As UInteger, autoset As Boolean, is24h As Boolean, bigPowerLoop As Boolean, verifCount As String)
        ExecParams("UPDATE Зоны SET Т_Автовзятие = ?, Т_Круглосуточно = ?, Т_ШПНС = ?, ЧислоВерификаций = ? WHERE КодЗоны = ?",
                   autoset, is24h, bigPowerLoop, DbInt(verifCount), CInt(zoneCode))
    End Sub

    ''' <summary>
    ''' Технологическая зона: круглосуточная, неисправность внешнего РИП (Т_НеиспрВТС), фиксация
    ''' срабатывания (Т_ШПНС). 0 - прочитано, 1 - зоны нет.
    ''' </summary>
    Public Function GetAddParamsZoneTech(zoneCode As UInteger, ByRef is24h As Boolean, ByRef failVTS As Boolean, ByRef fixActiv As Boolean) As Integer
        Dim f As Boolean() = ReadZoneFlags(CInt(zoneCode), New String() {"Т_Круглосуточно", "Т_НеиспрВТС", "Т_ШПНС"})
        If f Is Nothing Then Return 1
        is24h = f(0) : failVTS = f(1) : fixActiv = f(2)
        Return 0
    End Function

    Public Sub UpdateAddParmsZoneTech(zoneCode As UInteger, is24h As Boolean, failVTS As Boolean, fixActiv As Boolean)
        UpdateZoneFlags(CInt(zoneCode), New String() {"Т_Круглосуточно", "Т_НеиспрВТС", "Т_ШПНС"}, New Boolean() {is24h, failVTS, fixActiv})
    End Sub
#End Region

#Region " Ключи "
    ''' <summary>
    ''' Ключи зоны по готовому запросу (PrjConstants.sSelAlarmKeysZone / sSelKeysZone, код зоны -
    ''' его единственный "?"), массив (столбец, строка): 0 КодКлюча, 1 НомерКлючаВСистеме,
    ''' 2 НомерКлючаВПриборе, 3 ФИО, 4 ТипКлюча, 5 ИД_КЛЮЧА, 6 ИД_КЛЮЧА_ПОРТАЛ. Nothing, если ключей нет.
    ''' </summary>
    Public Function GetAllKeysZone(sql As String, zoneCode As Integer) As String(,)
        Dim rows As List(Of Object()) = RowsParams(sql, zoneCode)
        If rows.Count = 0 Then Return Nothing
        Dim res(6, rows.Count - 1) As String
        For j As Integer = 0 To rows.Count - 1
            For i As Integer = 0 To Math.Min(6, rows(j).Length - 1)
                res(i, j) = DbText(rows(j)(i))
            Next
            res(4, j) = DbInt(res(4, j)).ToString
            res(5, j) = If(res(5, j), "")
            res(6, j) = If(res(6, j), "0")
        Next
        Return res
    End Function

    ''' <summary>Номера ключей зоны в приборе: "1,3," (с запятой в конце); "-", если ключей нет.</summary>
    Public Function GetNumKeyForZone(zoneCode As String) As String
        Return KeyNumbersText(RowsParams("SELECT НомерКлючаВПриборе FROM Ключи WHERE КодЗоны = ? ORDER BY НомерКлючаВПриборе", DbInt(zoneCode)))
    End Function

    ''' <summary>Номера ключей всех зон раздела: "1,3,"; "-", если ключей нет.</summary>
    Public Function GetNumKeyForDivision(divCode As String) As String
        If DbInt(divCode) = 0 Then Return "-"
        Return KeyNumbersText(RowsParams("SELECT НомерКлючаВПриборе FROM Ключи WHERE КодЗоны IN (SELECT КодЗоны FROM Зоны WHERE КодРаздела = ?) ORDER BY НомерКлючаВПриборе", DbInt(divCode)))
    End Function

    Private Shared Function KeyNumbersText(rows As List(Of Object())) As String
        If rows.Count = 0 Then Return "-"
        Dim s As String = ""
        For Each r As Object() In rows
            s &= DbInt(r(0)).ToString & ","
        Next
        Return s
    End Function

    ''' <summary>
    ''' Добавляет ключ. values - список VALUES, собранный Keys (текст уже с удвоенными кавычками), для полей
    ''' НомерКлючаВСистеме, НомерКлючаВПриборе, ТипКлюча, ИД_КЛЮЧА, ИД_КЛЮЧА_ПОРТАЛ, ФИО, КодЗоны, КодРаздела, КодПользователя.
    ''' Возвращает КодКлюча нового ключа (его строка в таблице ключей получает этот код); 0 - сбой записи.
    ''' </summary>
    Public Function InsertNewKeys(values As String) As Integer
        If ExecParams("INSERT INTO Ключи (НомерКлючаВСистеме, НомерКлючаВПриборе, ТипКлюча, ИД_КЛЮЧА, ИД_КЛЮЧА_ПОРТАЛ, ФИО, КодЗоны, КодРаздела, КодПользователя) VALUES (" & values & ")") <> 1 Then Return 0
        Return DbInt(ValueParams("SELECT MAX(КодКлюча) FROM Ключи"))
    End Function

    ''' <summary>
    ''' Удаляет ключ с ИД_КЛЮЧА keyId из зоны zoneCode. 0 - строку можно убрать из таблицы (ключ
    ''' удалён или его не было в БД), 1 - сбой записи.
    ''' </summary>
    Public Function DelKeyOfIDandCodeZone(keyId As String, zoneCode As Integer) As Integer
        If ExecParams("DELETE FROM Ключи WHERE ИД_КЛЮЧА = ? AND КодЗоны = ?", If(keyId, ""), zoneCode) < 0 Then Return 1
        Return 0
    End Function

    ''' <summary>Удаляет ключи всех зон прибора; возвращает число удалённых записей.</summary>
    Public Function DelKeysDev(deviceCode As String) As UInteger
        Return CUInt(Math.Max(0, ExecParams("DELETE" & keysOfDevice, DbInt(deviceCode))))
    End Function

    ''' <summary>
    ''' Перенумеровывает ключи прибора (НомерКлючаВПриборе = 1..N в прежнем порядке) после удаления
    ''' ключа. 0 - готово, 1 - сбой записи.
    ''' </summary>
    Public Function RenumberKeysOfDevice(deviceCode As Integer) As Integer
        Dim rows As List(Of Object()) = RowsParams("SELECT КодКлюча, НомерКлючаВПриборе" & keysOfDevice & " ORDER BY НомерКлючаВПриборе, КодКлюча", deviceCode)
        Dim rc As Integer = 0
        For j As Integer = 0 To rows.Count - 1
            If DbInt(rows(j)(1)) <> j + 1 Then
                If ExecParams("UPDATE Ключи SET НомерКлючаВПриборе = ? WHERE КодКлюча = ?", j + 1, DbInt(rows(j)(0))) < 0 Then rc = 1
            End If
        Next
        Return rc
    End Function

    ''' <summary>НомерКлючаВПриборе ключа по КодКлюча текстом; Nothing, если ключа нет.</summary>
    Public Function GetNumKeyDevOfCodeKey(keyCode As Integer) As String
        Return DbText(ValueParams("SELECT НомерКлючаВПриборе FROM Ключи WHERE КодКлюча = ?", keyCode))
    End Function

    ''' <summary>
    ''' Наибольший НомерКлючаВПриборе ключей прибора (при сплошной нумерации - их число); 0, если
    ''' ключей нет. Новые ключи получают номера после него.
    ''' </summary>
    Public Function GetNumAllKeysOfDevice(deviceCode As Integer) As Integer
        Return DbInt(ValueParams("SELECT MAX(НомерКлючаВПриборе)" & keysOfDevice, deviceCode))
    End Function
#End Region

#Region " Реле "
    ''' <summary>
    ''' Реле прибора, массив 2 x 4: (0, n) - ТипРеле n+1, (1, n) - маска зон Реле n+1 (бит i - зона
    ''' с ПорядковыйНомер i+1). Прибора нет - типы по умолчанию, маски 0.
    ''' </summary>
    Public Function GetRele(deviceCode As Integer) As UInteger(,)
        Dim res(1, PrjConstants.maxNRele - 1) As UInteger
        Dim rows As List(Of Object()) = RowsParams("SELECT ТипРеле1, ТипРеле2, ТипРеле3, ТипРеле4, Реле1, Реле2, Реле3, Реле4 FROM Приборы WHERE КодПРИБОРА = ?", deviceCode)
        For n As Integer = 0 To PrjConstants.maxNRele - 1
            If rows.Count = 0 Then
                res(0, n) = PrjConstants.releDefault(n, 0)
            Else
                res(0, n) = CUInt(Math.Max(0, DbInt(rows(0)(n))))
                res(1, n) = CUInt(Math.Max(0, DbInt(rows(0)(4 + n))))
            End If
        Next
        Return res
    End Function

    ''' <summary>SMS зоны и маски зон Реле1..Реле4 её прибора (бит i - зона с ПорядковыйНомер i+1). Зоны нет - "" и 0.</summary>
    Public Sub GetAddParamsZone(zoneCode As UInteger, ByRef sms As String, ByRef mask1 As UShort, ByRef mask2 As UShort, ByRef mask3 As UShort, ByRef mask4 As UShort)
        Dim z As Object() = ReadZoneRele(CInt(zoneCode))
        Dim m(3) As UShort
        sms = ""
        If z IsNot Nothing Then
            sms = If(DbText(z(1)), "")
            For k As Integer = 0 To 3
                m(k) = CUShort(DbInt(z(3 + k)) And &HFFFF)
            Next
        End If
        mask1 = m(0) : mask2 = m(1) : mask3 = m(2) : mask4 = m(3)
    End Sub

    ''' <summary>
    ''' Записывает SMS зоны и закрепляет зону за реле: бит k-1 relayBits (1, 2, 4, 8) ставит или снимает
    ''' бит зоны в маске Релеk её прибора. Типы реле не меняются.
    ''' </summary>
    Public Sub UpdateAddParmsZone(zoneCode As UInteger, sms As String, relayBits As Byte)
        Dim z As Object() = ReadZoneRele(CInt(zoneCode))
        If z Is Nothing Then Exit Sub
        ExecParams("UPDATE Зоны SET SMS = ? WHERE КодЗоны = ?", If(sms, ""), CInt(zoneCode))
        Dim bit As Integer = DbInt(z(0)) - 1
        If bit < 0 Or bit > 15 Then Exit Sub
        Dim vals As New List(Of Object)
        For k As Integer = 0 To 3
            If (relayBits And (1 << k)) <> 0 Then
                vals.Add(DbInt(z(3 + k)) Or (1 << bit))
            Else
                vals.Add(DbInt(z(3 + k)) And Not (1 << bit))
            End If
        Next
        vals.Add(DbInt(z(2)))
        ExecParams("UPDATE Приборы SET Реле1 = ?, Реле2 = ?, Реле3 = ?, Реле4 = ? WHERE КодПРИБОРА = ?", vals.ToArray())
    End Sub

    ''' <summary>
    ''' Доступна ли тактика "Дубль реле" текущему прибору (текущая строка mainFormVS.tableAllDevices):
    ''' все используемые зоны (тип не 4) одного типа, охранная и охранная - точка доступа считаются
    ''' одним типом. Нет прибора или используемых зон - False.
    ''' </summary>
    Public Function IsDoubleRele() As Boolean
        Dim deviceCode As Integer
        Try
            Dim grid As System.Windows.Forms.DataGridView = mainFormVS.tableAllDevices
            If grid.RowCount = 0 Then Return False
            deviceCode = DbInt(grid.Item(0, If(grid.CurrentRow Is Nothing, 0, grid.CurrentRow.Index)).Value)
        Catch ex As Exception
            Return False
        End Try
        Dim types As New HashSet(Of Integer)
        For Each r As Object() In RowsParams("SELECT ТипЗоны FROM Зоны WHERE КодПрибора = ? AND ТипЗоны <> 4", deviceCode)
            types.Add(If(DbInt(r(0)) = 1 Or DbInt(r(0)) = 6, 0, DbInt(r(0))))
        Next
        Return types.Count = 1
    End Function

    ''' <summary>Реле 2 и 3 прибора свободны для "Альтернативной логики": за ними не закреплено ни одной зоны.</summary>
    Public Function IsFreeRele2_3ForAltLogic(deviceCode As Integer) As Boolean
        Dim rows As List(Of Object()) = RowsParams("SELECT Реле2, Реле3 FROM Приборы WHERE КодПРИБОРА = ?", deviceCode)
        Return rows.Count > 0 AndAlso DbInt(rows(0)(0)) = 0 AndAlso DbInt(rows(0)(1)) = 0
    End Function

    ''' <summary>Есть ли у прибора охранный ШС (зона типа 0, 1 или 6).</summary>
    Public Function IsSecurityLoop(deviceCode As Integer) As Boolean
        Return DbInt(ValueParams("SELECT COUNT(*) FROM Зоны WHERE КодПрибора = ? AND ТипЗоны IN (0, 1, 6)", deviceCode)) > 0
    End Function

    ''' <summary>
    ''' Включена ли у прибора термостабилизация (Приборы.ДоступВыборТермостблзр) - тогда реле 2 занято ею.
    ''' Нет прибора - False.
    ''' </summary>
    Public Function IsWorkTermStab(deviceCode As UInt32) As Boolean
        Return DbFlag(ValueParams("SELECT ДоступВыборТермостблзр FROM Приборы WHERE КодПРИБОРА = ?", CInt(deviceCode)))
    End Function
#End Region

#Region " Температуры "
    ''' <summary>
    ''' Температурные параметры прибора, 13 чисел: 0..2 датчики зон 1..3, 3 термостабилизация,
    ''' 4 нагрев/охлаждение (флаги 1/0), 5 зона привязки термостабилизации, 6..11 мин/макс зон 1..3,
    ''' 12 температура термостабилизации. Null и нет прибора - 0.
    ''' </summary>
    Public Function GetTemprValues(deviceCode As Integer) As Integer()
        Dim res(12) As Integer
        Dim rows As List(Of Object()) = RowsParams("SELECT " & temprFlagCols & ", " & temprValueCols & " FROM Приборы WHERE КодПРИБОРА = ?", deviceCode)
        If rows.Count > 0 Then
            For i As Integer = 0 To 12
                If i < 5 Then res(i) = If(DbFlag(rows(0)(i)), 1, 0) Else res(i) = DbInt(rows(0)(i))
            Next
        End If
        Return res
    End Function

    ''' <summary>
    ''' Записывает температурные параметры: flags(0..4) - датчики зон 1..3, термостабилизация,
    ''' нагрев/охлаждение; values(0) - зона привязки, (1..6) - мин/макс зон 1..3, (7) - температура термостабилизации.
    ''' </summary>
    Public Sub UpdateDeviceTemperatures(deviceCode As Integer, flags As Boolean(), values As Integer())
        ExecParams("UPDATE Приборы SET " & TemprSet() & " WHERE КодПРИБОРА = ?", TemprValues(flags, values, deviceCode))
    End Sub

    ''' <summary>То же, что UpdateDeviceTemperatures, и выключает "Дубль реле" и "Альтернативную логику".</summary>
    Public Sub UpdateDeviceTemperaturesOffDoubleAltLogic(deviceCode As Integer, flags As Boolean(), values As Integer())
        ExecParams("UPDATE Приборы SET " & TemprSet() & ", Приборы.Double = ?, AlternLogicRele = ? WHERE КодПРИБОРА = ?",
                   TemprValues(flags, values, False, False, deviceCode))
    End Sub

    Private Shared Function TemprSet() As String
        Return Replace(temprFlagCols & ", " & temprValueCols, ",", " = ?,") & " = ?"
    End Function

    ' Значения для TemprSet (5 флагов, 8 чисел; недостающие - False / 0) и следующих за ним "?"
    Private Shared Function TemprValues(flags As Boolean(), values As Integer(), ParamArray rest() As Object) As Object()
        Dim vals As New List(Of Object)
        For k As Integer = 0 To 4
            vals.Add(flags IsNot Nothing AndAlso k < flags.Length AndAlso flags(k))
        Next
        For k As Integer = 0 To 7
            vals.Add(If(values IsNot Nothing AndAlso k < values.Length, values(k), 0))
        Next
        vals.AddRange(rest)
        Return vals.ToArray()
    End Function
#End Region

End Class
