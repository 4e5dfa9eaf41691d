Imports System.Data.OleDb

''' <summary>
''' Работа с базой ZalrariaGSM: приборы, телефоны дозвона, разделы, преобразования (этот файл);
''' зоны, ключи, реле и температуры - в workWithDB.Zones.vb. Схема - DB_VGSM2019\ZalrariaGSM.sql.
''' Новые запросы передают значения параметрами "?" (по порядку) через ExecParams / RowsParams / ValueParams.
''' </summary>
Partial Public Class workWithDB
    Inherits DBConnection

    ' Число зон по индексу в PrjConstants.typesDevice; код типа прибора = 100 * (индекс \ 3) + число зон
    Private Shared ReadOnly tailsOfTypeDevice() As Integer = {2, 4, 8, 2, 4, 8, 3, 6, 9}
    ' Типы реле 1..3 по умолчанию (возвращаются, когда снимается режим "дистанционное" = 20)
    Private Shared ReadOnly defTypeRele() As Integer = {1, 0, 10}
    Private Const remoteRele As Integer = 20
    ' Группы событий телефона, выведенного на пульт: 1..7 - "Z", 8 - "S"
    Private Shared ReadOnly groupsPult() As String = {"Z", "Z", "Z", "Z", "Z", "Z", "Z", "S"}
    Private Const telPhoneSet As String = "НомерТелефона = ?, НомерТелефонаЦифры = ?, Группа1 = ?, Группа2 = ?, Группа3 = ?, Группа4 = ?, Группа5 = ?, Группа6 = ?, Группа7 = ?, Группа8 = ?"

    ''' <summary>
    ''' Соединение открывается сразу: первым обращением нового объекта может быть
    ''' MakeNonReaderQuery_ChkErr, которому нужно уже открытое соединение.
    ''' </summary>
    Public Sub New(connectionString As String)
        SetConnectionString(connectionString)
        Connect()
        OpenConnectDB()
    End Sub

#Region " Запросы с параметрами "
    ' Команда с параметрами "?" - значения подставляются по порядку (Nothing -> Null)
    Private Function ParamCmd(sql As String, values() As Object) As OleDbCommand
        Dim cmd As OleDbCommand = NewCommand(sql)
        If values IsNot Nothing Then
            For Each v As Object In values
                cmd.Parameters.AddWithValue("?", If(v, DBNull.Value))
            Next
        End If
        Return cmd
    End Function

    ' INSERT / UPDATE / DELETE: число изменённых записей; при сбое - сообщение и -1
    Friend Function ExecParams(sql As String, ParamArray values() As Object) As Integer
        Try
            Return ParamCmd(sql, values).ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(" Сбой при записи в БД: " & ex.Message, MsgBoxStyle.Exclamation)
            Return -1
        End Try
    End Function

    ' SELECT: все записи, каждая - массив значений полей (Null -> Nothing). Ошибки доходят до вызывающего.
    Friend Function RowsParams(sql As String, ParamArray values() As Object) As List(Of Object())
        Dim rows As New List(Of Object())
        Dim rd As OleDbDataReader = ParamCmd(sql, values).ExecuteReader()
        Try
            While rd.Read()
                rows.Add(ReadRow(rd))
            End While
        Finally
            rd.Close()
        End Try
        Return rows
    End Function

    ' Первое поле первой записи или Nothing
    Private Function ValueParams(sql As String, ParamArray values() As Object) As Object
        Dim rows As List(Of Object()) = RowsParams(sql, values)
        If rows.Count = 0 Then Return Nothing
        Return rows(0)(0)
    End Function

    Private Shared Function ReadRow(rd As OleDbDataReader) As Object()
        Dim row(rd.FieldCount - 1) As Object
        For i As Integer = 0 To rd.FieldCount - 1
            row(i) = rd.GetValue(i)
            If IsDBNull(row(i)) Then row(i) = Nothing
        Next
        Return row
    End Function

    ' Значение поля как текст (Nothing остаётся Nothing; Да/Нет -> "True"/"False")
    Private Shared Function DbText(v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
        Return CStr(v)
    End Function

    ' Значение как число; Nothing, Null и "" -> 0
    Private Shared Function DbInt(v As Object) As Integer
        If v Is Nothing OrElse IsDBNull(v) OrElse Trim(CStr(v)) = "" Then Return 0
        Return CInt(v)
    End Function

    ' Значение как Да/Нет; Nothing, Null и "" -> False
    Private Shared Function DbFlag(v As Object) As Boolean
        If v Is Nothing OrElse IsDBNull(v) OrElse Trim(CStr(v)) = "" Then Return False
        Return CBool(v)
    End Function
#End Region

#Region " Версия БД / соединение "
    ''' <summary>Закрывает соединение; OpenConnectDB открывает его снова (сжатие / копия БД).</summary>
    Public Sub CloseConnectToDB()
        Close()
    End Sub

    ''' <summary>Выполняет готовый запрос-действие; возвращает число записей или -1 при сбое (с сообщением).</summary>
    Public Function ExecuteQuery(query As String) As Integer
        Return ExecParams(query)
    End Function

    ''' <summary>База.ВерсияБазы ("2.0"); ошибка чтения доходит до вызывающего (его Try завершает программу).</summary>
    Public Function GetVerDB() As String
        Dim ver As String = DbText(ValueParams("SELECT ВерсияБазы FROM База"))
        If ver Is Nothing Then Return ""
        Return Trim(ver)
    End Function
#End Region

#Region " Приборы "
    ''' <summary>
    ''' Все приборы, массив (столбец, строка): 0 КодПРИБОРА, 1 ПорядковыйНомер, 2 тип (текст),
    ''' 3 номер прибора, 4 телефон, 5 примечание. Nothing, если приборов нет.
    ''' </summary>
    Public Function GetAllRecTablDev() As String(,)
        Dim rows As List(Of Object()) = RowsParams("SELECT КодПРИБОРА, ПорядковыйНомер, ТипПрибора, НомерПрибора, ТелефонПрибора, Примечание FROM Приборы ORDER BY ПорядковыйНомер, КодПРИБОРА")
        If rows.Count = 0 Then Return Nothing
        Dim res(5, rows.Count - 1) As String
        For j As Integer = 0 To rows.Count - 1
            For i As Integer = 0 To 5
                res(i, j) = DbText(rows(j)(i))
            Next
            res(2, j) = ConvTypeDeviceDigToText(DbInt(rows(j)(2)))
        Next
        Return res
    End Function

    ''' <summary>Добавляет прибор; возвращает его КодПРИБОРА или 0 при сбое.</summary>
    Public Function InsertNewDeviceToDB1(ordinal As UInteger, typeCode As Integer, number As String, phone As String, phoneDigits As String, note As String) As Integer
        If ExecParams("INSERT INTO Приборы (ПорядковыйНомер, ТипПрибора, НомерПрибора, ТелефонПрибора, ТелефонПрибораЦифры, Примечание) VALUES (?, ?, ?, ?, ?, ?)",
                      CInt(ordinal), typeCode, number, phone, phoneDigits, note) <> 1 Then Return 0
        Return DbInt(ValueParams("SELECT MAX(КодПРИБОРА) FROM Приборы"))
    End Function

    Public Sub UpdateDeviceToDB(code As Integer, ordinal As Integer, typeCode As Integer, number As String, phone As String, phoneDigits As String, note As String)
        ExecParams("UPDATE Приборы SET ПорядковыйНомер = ?, ТипПрибора = ?, НомерПрибора = ?, ТелефонПрибора = ?, ТелефонПрибораЦифры = ?, Примечание = ? WHERE КодПРИБОРА = ?",
                   ordinal, typeCode, number, phone, phoneDigits, note, code)
    End Sub

    ''' <summary>Удаляет запись прибора (ключи, зоны, разделы и телефоны удаляются до этого).</summary>
    Public Sub DeleteDeviceToDB(code As UInteger)
        ExecParams("DELETE FROM Приборы WHERE КодПРИБОРА = ?", CInt(code))
    End Sub

    ''' <summary>ПорядковыйНомер прибора по его коду; 0, если прибора нет.</summary>
    Public Function GetNumOrderDevForCodDev(code As UInt32) As Integer
        Return DbInt(ValueParams("SELECT ПорядковыйНомер FROM Приборы WHERE КодПРИБОРА = ?", CInt(code)))
    End Function

    ''' <summary>
    ''' Доп. параметры GSM: 0 разрешение входящих звонков ("True"/"False"), 1 повтор звонков,
    ''' 2 пароль, 3 интервал «прибор работает» (минуты), 4 USSD. Nothing, если прибора нет.
    ''' </summary>
    Public Function GetAddParams1OfDev(code As Integer) As String()
        Dim rows As List(Of Object()) = RowsParams("SELECT РазрВхЗвонков, ПовторЗвонков, Пароль, ИнтервалПередачи, USSD FROM Приборы WHERE КодПРИБОРА = ?", code)
        If rows.Count = 0 Then Return Nothing
        Dim r As Object() = rows(0)
        Return New String() {DbFlag(r(0)).ToString, DbInt(r(1)).ToString, If(DbText(r(2)), ""), DbInt(r(3)).ToString, If(DbText(r(4)), "")}
    End Function

    Public Sub UpdateDeviceAdditnlParms(code As UInteger, inputRing As Boolean, repeatRings As UInteger, password As String, transMinutes As Integer, ussd As String)
        ExecParams("UPDATE Приборы SET РазрВхЗвонков = ?, ПовторЗвонков = ?, Пароль = ?, ИнтервалПередачи = ?, USSD = ? WHERE КодПРИБОРА = ?",
                   inputRing, CInt(repeatRings), password, transMinutes, ussd, CInt(code))
    End Sub

    ''' <summary>
    ''' Параметры прибора для формы ExtParamOnDevice: 0..3 - индексы списков (3 - хранимое значение),
    ''' 4 - индекс (2 - хранимое), 5 контроль цепей оповещателей, 6 контроль внешнего РИП,
    ''' 7..9 ТипРеле1..3, 10 Double, 11 AlternLogicRele. Nothing, если прибора нет.
    ''' </summary>
    Public Function GetAddParams2OfDev(code As Integer) As String()
        Dim rows As List(Of Object()) = RowsParams("SELECT ВремОткрДвериТД, ЗадерПостОхр, ЗадерТревНарушШС, ЗадерОпрПожЗон, РеакШСНаСрабИзв, КонтрЦепВншОпов, КонтрВнешнРИП, ТипРеле1, ТипРеле2, ТипРеле3, Приборы.Double, AlternLogicRele FROM Приборы WHERE КодПРИБОРА = ?", code)
        If rows.Count = 0 Then Return Nothing
        Dim r As Object() = rows(0)
        Dim res(11) As String
        For i As Integer = 0 To 4
            Dim top As Integer = If(i = 4, 2, 3)
            res(i) = Math.Min(top, Math.Max(0, top - DbInt(r(i)))).ToString
        Next
        For i As Integer = 5 To 11
            If i >= 7 And i <= 9 Then res(i) = DbInt(r(i)).ToString Else res(i) = DbFlag(r(i)).ToString
        Next
        Return res
    End Function

    ''' <summary>
    ''' Сохраняет 10 значений fillArrFromForme. (7) - маска реле 1..3 (1, 2, 4): установленный бит
    ''' делает реле дистанционным (тип 20), снятый бит возвращает тип по умолчанию только
    ''' дистанционному реле - типы, заданные в форме "Реле", не затираются.
    ''' </summary>
    Public Sub UpdateAddParms1Device(code As UInteger, values As String())
        Dim rows As List(Of Object()) = RowsParams("SELECT ТипРеле1, ТипРеле2, ТипРеле3 FROM Приборы WHERE КодПРИБОРА = ?", CInt(code))
        If rows.Count = 0 OrElse values Is Nothing OrElse values.Length < 10 Then Exit Sub
        Dim maskRele As Integer = DbInt(values(7))
        Dim typeRele(2) As Integer
        For k As Integer = 0 To 2
            typeRele(k) = DbInt(rows(0)(k))
            If (maskRele And (1 << k)) <> 0 Then
                typeRele(k) = remoteRele
            ElseIf typeRele(k) = remoteRele Then
                typeRele(k) = defTypeRele(k)
            End If
        Next
        ExecParams("UPDATE Приборы SET ВремОткрДвериТД = ?, ЗадерПостОхр = ?, ЗадерТревНарушШС = ?, ЗадерОпрПожЗон = ?, РеакШСНаСрабИзв = ?, КонтрЦепВншОпов = ?, КонтрВнешнРИП = ?, " &
                   "ТипРеле1 = ?, ТипРеле2 = ?, ТипРеле3 = ?, Приборы.Double = ?, AlternLogicRele = ? WHERE КодПРИБОРА = ?",
                   DbInt(values(0)), DbInt(values(1)), DbInt(values(2)), DbInt(values(3)), DbInt(values(4)), DbFlag(values(5)), DbFlag(values(6)),
                   typeRele(0), typeRele(1), typeRele(2), DbFlag(values(8)), DbFlag(values(9)), CInt(code))
    End Sub

    ''' <summary>
    ''' Задержка опроса пожарных зон при верификации (Приборы.ЗадерОпрПожЗон) прибора: больше 0 -
    ''' верификация включена и автовзятие пожарной зоны запрещается. 0, если прибора нет.
    ''' </summary>
    Public Function GetPollFireZoneVerif(deviceCode As Integer) As Integer
        Return DbInt(ValueParams("SELECT ЗадерОпрПожЗон FROM Приборы WHERE КодПРИБОРА = ?", deviceCode))
    End Function
#End Region

#Region " Телефоны дозвона "
    ''' <summary>
    ''' Телефоны прибора в порядке обхода, массив (строка, столбец): 0 КодТелефонаДозвона, 1 телефон,
    ''' 2..9 группы 1..8, 10 обяз. доставка, 11 НомерЗоны, 12 абонент, 13 "на пульт" ("True"/"False").
    ''' Без записей - одна пустая строка ((0,0) = Nothing).
    ''' </summary>
    Public Function GetAllRecTablTelCalls(codeDev As String) As String(,)
        Dim rows As List(Of Object()) = RowsParams("SELECT КодТелефонаДозвона, НомерТелефона, Группа1, Группа2, Группа3, Группа4, Группа5, Группа6, Группа7, Группа8, ОбязДоставка, НомерЗоны, Абонент, НаПульт " &
                                                  "FROM ТелефоныДозвона WHERE КодПрибора = ? ORDER BY ПорядокОбхода, КодТелефонаДозвона", DbInt(codeDev))
        Dim res(Math.Max(rows.Count, 1) - 1, 13) As String
        For j As Integer = 0 To rows.Count - 1
            For i As Integer = 0 To 13
                res(j, i) = DbText(rows(j)(i))
            Next
            res(j, 10) = DbFlag(rows(j)(10)).ToString
            res(j, 13) = DbFlag(rows(j)(13)).ToString
        Next
        Return res
    End Function

    ''' <summary>10 свободных записей телефонов нового прибора (телефон и группы "-", № зоны "0"). isDouble не используется.</summary>
    Public Sub InsertNewTelCalls(code As UInteger, isDouble As Boolean)
        For k As Integer = 1 To 10
            ExecParams("INSERT INTO ТелефоныДозвона (КодПрибора, ПорядокОбхода) VALUES (?, ?)", CInt(code), k)
        Next
    End Sub

    ''' <summary>Удаляет телефоны прибора; возвращает число удалённых записей.</summary>
    Public Function DelTelCallsDev(code As String) As UInteger
        Return CUInt(Math.Max(0, ExecParams("DELETE FROM ТелефоныДозвона WHERE КодПрибора = ?", DbInt(code))))
    End Function

    ''' <summary>Очищает (не удаляет) все телефоны прибора, включая выведенные на пульт.</summary>
    Public Sub DelAllTelCalls(code As UInteger)
        ExecParams("UPDATE ТелефоныДозвона SET " & telPhoneSet & ", ОбязДоставка = ?, Абонент = ?, НомерЗоны = ?, НаПульт = ? WHERE КодПрибора = ?",
                   TelValues("-", "-", Nothing, False, " ", "0", False, CInt(code)))
    End Sub

    ''' <summary>
    ''' Записывает телефон id (КодТелефонаДозвона): телефон, второе поле (цифры телефона), группы 1..8,
    ''' обяз. доставка, абонент, № зоны. Порядок обхода (order) не меняется - его пишет UpdOrderInTelCalls.
    ''' </summary>
    Public Sub UpdateTelCallsToDB(id As UInteger, order As UInteger, phone As String, phone2 As String, groups As Char(), prolong As Boolean, abonent As String, zone As String)
        ExecParams("UPDATE ТелефоныДозвона SET " & telPhoneSet & ", ОбязДоставка = ?, Абонент = ?, НомерЗоны = ? WHERE КодТелефонаДозвона = ?",
                   TelValues(phone, phone2, groups, prolong, abonent, zone, CInt(id)))
    End Sub

    ''' <summary>Порядок обхода order для телефона id (КодТелефонаДозвона).</summary>
    Public Sub UpdOrderInTelCalls(id As String, order As String)
        ExecParams("UPDATE ТелефоныДозвона SET ПорядокОбхода = ? WHERE КодТелефонаДозвона = ?", DbInt(order), DbInt(id))
    End Sub

    ''' <summary>
    ''' Телефоны прибора, выведенные на пульт (не больше двух), массив 2 x 2 (строка, столбец):
    ''' 0 КодТелефонаДозвона, 1 телефон; пустые ячейки - Nothing. count - их число (0..2).
    ''' </summary>
    Public Function GetTelForPult(deviceCode As Integer, ByRef count As Integer) As String(,)
        Dim rows As List(Of Object()) = RowsParams("SELECT КодТелефонаДозвона, НомерТелефона FROM ТелефоныДозвона WHERE КодПрибора = ? AND НаПульт <> 0 ORDER BY ПорядокОбхода, КодТелефонаДозвона", deviceCode)
        Dim res(1, 1) As String
        count = Math.Min(rows.Count, 2)
        For j As Integer = 0 To count - 1
            res(j, 0) = DbText(rows(j)(0))
            res(j, 1) = DbText(rows(j)(1))
        Next
        Return res
    End Function

    ''' <summary>
    ''' isPult = True: запись id становится телефоном пульта (цифры телефона, группы Z..Z,S).
    ''' isPult = False: запись id, если она была на пульте, освобождается (телефон и группы "-").
    ''' </summary>
    Public Sub UpdateTelephForPult(id As Integer, phoneDigits As String, isPult As Boolean)
        If isPult Then
            ExecParams("UPDATE ТелефоныДозвона SET " & telPhoneSet & ", НаПульт = ? WHERE КодТелефонаДозвона = ?",
                       TelValues(phoneDigits, phoneDigits, groupsPult, True, id))
        Else
            UnlinkPult(id, Nothing)
        End If
    End Sub

    ''' <summary>Снимает с пульта телефон id прибора deviceCode (id = 0 - ничего не делает).</summary>
    Public Sub UpdNotLinkTelphPult(deviceCode As UInteger, id As UInteger)
        UnlinkPult(CInt(id), CInt(deviceCode))
    End Sub

    ' Освобождает запись пульта: телефон и группы "-", НаПульт = False; deviceCode Nothing - любой прибор
    Private Sub UnlinkPult(id As Integer, deviceCode As Object)
        If id = 0 Then Exit Sub
        Dim sql As String = "UPDATE ТелефоныДозвона SET " & telPhoneSet & ", НаПульт = ? WHERE КодТелефонаДозвона = ? AND НаПульт <> 0"
        If deviceCode Is Nothing Then
            ExecParams(sql, TelValues("-", "-", Nothing, False, id))
        Else
            ExecParams(sql & " AND КодПрибора = ?", TelValues("-", "-", Nothing, False, id, deviceCode))
        End If
    End Sub

    ' Значения для telPhoneSet (телефон, цифры, группы 1..8; группы Nothing -> "-") и следующих за ним "?"
    Private Shared Function TelValues(phone As String, digits As String, groups As IList, ParamArray rest() As Object) As Object()
        Dim vals As New List(Of Object) From {phone, digits}
        For k As Integer = 0 To 7
            If groups IsNot Nothing AndAlso k < groups.Count Then vals.Add(CStr(groups(k))) Else vals.Add("-")
        Next
        vals.AddRange(rest)
        Return vals.ToArray()
    End Function
#End Region

#Region " Разделы "
    ''' <summary>
    ''' Разделы прибора по ПорядковыйНомер, массив (строка, столбец) не меньше 4 строк: 0 КодРаздела,
    ''' 1 ПорядковыйНомер, 2 тип (текст, неизвестный - " "), 3 Наименование. Без записей (0,0) = Nothing.
    ''' </summary>
    Public Function GetDivisions(codeDev As String) As String(,)
        Dim rows As List(Of Object()) = RowsParams("SELECT КодРаздела, ПорядковыйНомер, ТипРаздела, Наименование FROM Разделы WHERE КодПрибора = ? ORDER BY ПорядковыйНомер, КодРаздела", DbInt(codeDev))
        Dim res(Math.Max(rows.Count, 4) - 1, 3) As String
        For j As Integer = 0 To rows.Count - 1
            Dim typeDiv As Integer = DbInt(rows(j)(2))
            res(j, 0) = DbText(rows(j)(0))
            res(j, 1) = DbText(rows(j)(1))
            If typeDiv >= 0 And typeDiv < PrjConstants.typesDivision.Length Then res(j, 2) = PrjConstants.typesDivision(typeDiv) Else res(j, 2) = " "
            res(j, 3) = DbText(rows(j)(3))
        Next
        Return res
    End Function

    ''' <summary>4 неиспользуемых раздела нового прибора (тип 4, имя " ", PART 0).</summary>
    Public Sub InsertNewDivisions(code As UInteger)
        For k As Integer = 1 To 4
            ExecParams("INSERT INTO Разделы (КодПрибора, ПорядковыйНомер, ТипРаздела, Наименование, PART) VALUES (?, ?, ?, ?, ?)", CInt(code), k, 4, " ", 0)
        Next
    End Sub

    ''' <summary>Удаляет разделы прибора; возвращает число удалённых записей.</summary>
    Public Function DelDivisionsDev(code As String) As UInteger
        Return CUInt(Math.Max(0, ExecParams("DELETE FROM Разделы WHERE КодПрибора = ?", DbInt(code))))
    End Function

    Public Sub UpdateDivisToDB(code As UInteger, typeCode As UInteger, name As String)
        ExecParams("UPDATE Разделы SET ТипРаздела = ?, Наименование = ? WHERE КодРаздела = ?", CInt(typeCode), name, CInt(code))
    End Sub

    ''' <summary>Освобождает зоны раздела (Зоны.КодРаздела = 0); маска зон раздела (PART) обнуляется.</summary>
    Public Sub DelRelationDivAndZones(divCode As UInteger)
        If divCode = 0 Then Exit Sub
        ExecParams("UPDATE Зоны SET КодРаздела = 0 WHERE КодРаздела = ?", CInt(divCode))
        ExecParams("UPDATE Разделы SET PART = 0 WHERE КодРаздела = ?", CInt(divCode))
    End Sub

    ''' <summary>Первое поле всех записей готового запроса, по возрастанию; Nothing, если записей нет.</summary>
    Public Function GetNumbersDivForZone(sql As String) As UInteger()
        Dim nums As New List(Of UInteger)
        Dim rd As OleDbDataReader = MakeQuery(sql)
        Try
            While rd.Read()
                nums.Add(CUInt(DbInt(ReadRow(rd)(0))))
            End While
        Finally
            rd.Close()
        End Try
        If nums.Count = 0 Then Return Nothing
        nums.Sort()
        Return nums.ToArray()
    End Function
#End Region

#Region " Преобразования "
    ''' <summary>
    ''' Код типа прибора по тексту из PrjConstants.typesDevice: 2, 4, 8, 102, 104, 108, 203, 206, 209;
    ''' order - номер типа 1..9. Неизвестный тип: код 10, order 0.
    ''' </summary>
    Public Function ConvTypeDeviceTextToDig(typeText As String, ByRef order As Integer) As Integer
        order = 0
        For i As Integer = 0 To Math.Min(PrjConstants.typesDevice.Length, tailsOfTypeDevice.Length) - 1
            If Trim(typeText) = PrjConstants.typesDevice(i) Then
                order = i + 1
                Return 100 * (i \ 3) + tailsOfTypeDevice(i)
            End If
        Next
        Return 10
    End Function

    ' Обратное ConvTypeDeviceTextToDig: текст типа по коду; неизвестный код - сам код текстом
    Private Function ConvTypeDeviceDigToText(code As Integer) As String
        For i As Integer = 0 To Math.Min(PrjConstants.typesDevice.Length, tailsOfTypeDevice.Length) - 1
            If 100 * (i \ 3) + tailsOfTypeDevice(i) = code Then Return PrjConstants.typesDevice(i)
        Next
        Return code.ToString
    End Function

    ''' <summary>Код типа зоны 0..4 по тексту из PrjConstants.typesZone; неизвестный текст или Nothing - 999.</summary>
    Public Function ConvTypeZoneTextToDig(typeText As String) As Integer
        Dim i As Integer = Array.IndexOf(PrjConstants.typesZone, Trim(typeText))
        If i < 0 Then Return 999
        Return i
    End Function

    ''' <summary>
    ''' Только цифры номера телефона. Разделители " -()+." пропускаются; любой другой символ -
    ''' сообщение и "error". Nothing и пустая строка дают "".
    ''' </summary>
    Public Function GetOnlyDigitInStr(s As String) As String
        Dim digits As New System.Text.StringBuilder
        For Each c As Char In If(s, "")
            If c >= "0"c AndAlso c <= "9"c Then
                digits.Append(c)
            ElseIf " -()+.".IndexOf(c) < 0 Then
                MsgBox("Внимание! Номер телефона содержит недопустимый символ (" & c & "). Допускаются цифры и разделители: пробел - ( ) + .", MsgBoxStyle.Exclamation, "")
                Return "error"
            End If
        Next
        Return digits.ToString
    End Function

    ''' <summary>
    ''' Наименьший положительный номер, которого нет в первом поле готового запроса (первый пропуск;
    ''' без пропусков - максимум + 1, без записей - 1).
    ''' </summary>
    Public Function MinNumForDevice(sql As String) As Integer
        Dim used As New HashSet(Of Integer)
        Dim rd As OleDbDataReader = MakeQuery(sql)
        Try
            While rd.Read()
                used.Add(DbInt(ReadRow(rd)(0)))
            End While
        Finally
            rd.Close()
        End Try
        Dim n As Integer = 1
        While used.Contains(n)
            n += 1
        End While
        Return n
    End Function
#End Region

End Class
