Imports System.Linq
Imports AllaLin.PrjConstants

Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    '============================= обмен конфигурацией: БД <-> PrjConstants.configDateDevice
    ' Файл конфигурации несёт 6 зон (TYPES), 4 раздела (PART), 4 реле, 10 телефонов.
    Private Const confZones As Integer = 6
    Private Const confDivisions As Integer = 4
    Private Const confTelCalls As Integer = 10
    ' Тип зоны, который saveChangeMaskInPART ставит охранной зоне с ключами управления.
    Private Const alarmZoneWithKeys As Byte = 6
    ' Столбцы тактик зоны в порядке MODE(0..8), как пишет их CalckTactic / SetDefTaktsZone.
    Private Const zoneTactSelect As String = "SELECT Т_РазрешЗадерНаВыхВход, Т_ЗадержНаВыход, Т_ТихаяТревога, Т_ТревожКнопка, Т_Автовзятие, Т_ШПНС, " &
        "Т_Круглосуточно, Т_КонтрольСнятогоШС, Т_НеиспрВТС FROM Зоны WHERE КодПрибора = ? ORDER BY ПорядковыйНомер, КодЗоны"

    ''' <summary>
    ''' Type code (e.g. 206), order (ProgID, 1..9) and number of the device codeDevice, from the
    ''' device list; False when there is no such device.
    ''' </summary>
    Private Function GetDeviceTypeAndNumber(ByVal codeDevice As UInteger, ByRef typeCode As Integer, ByRef order As Integer, ByRef number As String) As Boolean
        Dim allDev(,) As String = dataIO_DB.GetAllRecTablDev()
        If allDev Is Nothing Then Return False
        For j As Integer = 0 To UBound(allDev, 2)
            If allDev(0, j) = CStr(codeDevice) Then
                typeCode = dataIO_DB.ConvTypeDeviceTextToDig(allDev(2, j), order)
                number = If(allDev(3, j), "")
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Fills the GSM section from the database: header (the program's own versions, the ones
    ''' ReadFileConfDevToDB expects back), PROG_ID, device number, password, calls, USSD, the ten
    ''' phones (T0..T9 with their zone numbers Z0..Z9) and the temperatures (U1..U4).
    ''' </summary>
    Private Function ReadGSMFromDB(ByVal codeDevice As UInteger) As Boolean
        Dim typeCode, order As Integer
        Dim number As String = ""
        Try
            If Not GetDeviceTypeAndNumber(codeDevice, typeCode, order, number) Then Return False
            With configDateDevice.sectionGSM
                .headGSM.TYPE = CByte(typeCode \ 100)
                .headGSM.SUBTYPE = typeCode Mod 100
                .headGSM.SVER = gsmSoftVER369BM
                .headGSM.SREV = gsmSoftREV369BM
                .headGSM.HVER = gsmHardVER369BM
                .headGSM.HREV = gsmHardREV369BM
                .headGSM.MOD_ID = 0
                .PROG_ID = CUShort(order)
                .PRIBOR = CByte(Val(number) Mod 256)
                .PULT_POVTOR = PultPovtorConst

                ' 0 разрешение входящих звонков, 1 повтор, 2 пароль, 3 «прибор работает» (LIVE), 4 USSD
                Dim addParms() As String = dataIO_DB.GetAddParams1OfDev(CInt(codeDevice))
                If addParms IsNot Nothing Then
                    .UPRAV = If(CBool(addParms(0)), 1, 0)
                    .POVTOR = CByte(addParms(1))
                    .PAROL = addParms(2).ToCharArray()
                    configDateDevice.sectionPK.LIVE = CInt(addParms(3))
                    .USSD = addParms(4).ToCharArray()
                End If

                ' Телефоны в порядке обхода: строка i - слот Ti. Пустой телефон ("-") - слот "*".
                ' Столбец 9 - "Обяз. доставка" (1/0); телефоны пульта несут группы Z..Z,S.
                Dim telCalls(,) As String = dataIO_DB.GetAllRecTablTelCalls(CStr(codeDevice))
                If telCalls(0, 0) IsNot Nothing Then
                    For i As Integer = 0 To Math.Min(UBound(telCalls, 1), confTelCalls - 1)
                        Dim phone As String = Trim(telCalls(i, 1))
                        If phone = "" Or phone = "-" Then
                            .TEL(i, 0) = "*"
                        Else
                            .TEL(i, 0) = phone
                            For k As Integer = 1 To 8
                                Dim grp As String = UCase(Trim(telCalls(i, k + 1)))
                                If grp = "S" Or (k < 8 And (grp = "V" Or grp = "W" Or grp = "Z")) Then .TEL(i, k) = grp Else .TEL(i, k) = "-"
                            Next
                            .TEL(i, 9) = If(CBool(telCalls(i, 10)), "1", "0")
                        End If
                        .z0_9(i) = If(Trim(telCalls(i, 11)), "0")
                    Next
                End If

                ' p: 0..2 датчики зон 1..3, 3 термостабилизация, 4 нагрев, 5 зона привязки,
                ' 6..11 мин/макс зон 1..3, 12 температура термостабилизации
                Dim p() As Integer = dataIO_DB.GetTemprValues(CInt(codeDevice))
                .u1.thermMin = p(6) : .u1.thermMax = p(7) : .u1.enabledParam = p(0) <> 0
                .u2.thermMin = p(8) : .u2.thermMax = p(9) : .u2.enabledParam = p(1) <> 0
                .u3.thermMin = p(10) : .u3.thermMax = p(11) : .u3.enabledParam = p(2) <> 0
                .u4.numSens = p(5) : .u4.thermoStabil = p(12) : .u4.isIncrease = p(4) <> 0 : .u4.enabledParam = p(3) <> 0
            End With
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fills the panel section from the database: header (SUBTYPE = the device type code, so that
    ''' the U/Z/LIVE lines are written), zone types and tactic masks of zones 1-6 with their codes
    ''' in codeZone, partition masks, relays and the device parameters D1..D5, E1, E2, DOUBLE.
    ''' </summary>
    Private Function ReadPKFromDB(ByVal codeDevice As UInteger, ByRef codeZone() As UInteger) As Boolean
        Dim typeCode, order As Integer
        Dim number As String = ""
        Try
            If Not GetDeviceTypeAndNumber(codeDevice, typeCode, order, number) Then Return False
            If codeZone Is Nothing OrElse codeZone.Length < confZones Then ReDim Preserve codeZone(confZones - 1)
            With configDateDevice.sectionPK
                .headPK.TYPE = CByte(typeCode \ 100)
                .headPK.SUBTYPE = typeCode
                .headPK.SVER = pkSoftVER369BM
                .headPK.SREV = pkSoftREV369BM
                .headPK.HVER = pkHardVER369BM
                .headPK.HREV = pkHardREV369BM
                .headPK.MOD_ID = 0

                ' Зоны по ПорядковыйНомер: тип, код зоны и бит j каждой из 9 тактик
                Dim zones(,) As String = dataIO_DB.GetZones1(CStr(codeDevice))
                Dim typesZones() As Integer = dataIO_DB.GetTypeZones(codeDevice)
                Dim tactics As List(Of Object()) = dataIO_DB.RowsParams(zoneTactSelect, CInt(codeDevice))
                For j As Integer = 0 To confZones - 1
                    codeZone(j) = CUInt(Val(zones(j, 0)))
                    .TYPES(j) = CByte(typesZones(j))
                    For k As Integer = 0 To 8
                        If j < tactics.Count AndAlso tactics(j)(k) IsNot Nothing AndAlso CBool(tactics(j)(k)) Then .MODE(k) = .MODE(k) Or (1UI << j)
                    Next
                Next

                Dim parts As List(Of Object()) = dataIO_DB.RowsParams("SELECT PART FROM Разделы WHERE КодПрибора = ? ORDER BY ПорядковыйНомер, КодРаздела", CInt(codeDevice))
                For n As Integer = 0 To Math.Min(parts.Count, confDivisions) - 1
                    .PART(n) = CUInt(If(parts(n)(0), 0))
                Next

                Dim rele(,) As UInteger = dataIO_DB.GetRele(CInt(codeDevice))
                For n As Integer = 0 To maxNRele - 1
                    .RELAY(n, 0) = rele(0, n)
                    .RELAY(n, 1) = rele(1, n)
                Next

                ' 0..3 и 4 - индексы списков формы (3 - D, 2 - D1); 5 КонтрЦепВншОпов, 6 КонтрВнешнРИП, 10 Double
                Dim addParms() As String = dataIO_DB.GetAddParams2OfDev(CInt(codeDevice))
                If addParms IsNot Nothing Then
                    .D5 = CByte(3 - CInt(addParms(0)))
                    .D2 = CByte(3 - CInt(addParms(1)))
                    .D3 = CByte(3 - CInt(addParms(2)))
                    .D4 = CByte(3 - CInt(addParms(3)))
                    .D1 = CUShort(2 - CInt(addParms(4)))
                    .E2 = If(CBool(addParms(5)), 1, 0)
                    .E1 = If(CBool(addParms(6)), 1, 0)
                    .logicDOUBLE = If(CBool(addParms(10)), 1, 0)
                End If
            End With
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fills the key section with the keys of zones 1-6, in the order of their numbers in the
    ''' device: keyID = ИД_КЛЮЧА (ИД_КЛЮЧА_ПОРТАЛ for a portal code), tailOfKey = the zone's number (1-6), keyLock = ТипКлюча (0
    ''' control, 1 access point) followed by 1 when the key is a portal code, else 0.
    ''' </summary>
    Private Function ReadKeyFromDB(ByVal codeDevice As UInteger) As Boolean
        Dim keys As New List(Of Tuple(Of Integer, configDataType.keyType))
        Try
            Dim zones(,) As String = dataIO_DB.GetZones1(CStr(codeDevice))
            For j As Integer = 0 To confZones - 1
                If zones(j, 0) Is Nothing Then Continue For
                ' (столбец, строка): 2 НомерКлючаВПриборе, 4 ТипКлюча, 5 ИД_КЛЮЧА, 6 ИД_КЛЮЧА_ПОРТАЛ
                Dim keysZone(,) As String = dataIO_DB.GetAllKeysZone(sSelKeysZone, CInt(zones(j, 0)))
                If keysZone Is Nothing Then Continue For
                For r As Integer = 0 To UBound(keysZone, 2)
                    Dim key As configDataType.keyType
                    ' код Портала уходит в прибор в виде кода ключа (ИД_КЛЮЧА_ПОРТАЛ), а не набранными цифрами
                    Dim isPortal As Boolean = Not (keysZone(6, r) = "0" Or Trim(keysZone(6, r)) = "")
                    key.keyID = If(isPortal, Trim(keysZone(6, r)), Mid(Trim(keysZone(5, r)) & "000000000000", 1, 12))
                    key.tailOfKey = CByte(j + 1)
                    key.keyLock = keysZone(4, r) & If(isPortal, "1", "0")
                    keys.Add(Tuple.Create(CInt(Val(keysZone(2, r))), key))
                Next
            Next
            configDateDevice.sectionKey = keys.OrderBy(Function(k) k.Item1).Select(Function(k) k.Item2).ToArray()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fills the zone-name section with the SMS texts of zones 1-6 (entry i is zone i+1; the file
    ''' writer skips blank texts).
    ''' </summary>
    Private Function ReadConfNameZoneFromDB(ByVal codeDevice As UInteger) As Boolean
        Try
            Dim zones(,) As String = dataIO_DB.GetZones1(CStr(codeDevice))
            ReDim configDateDevice.sectionConfNameZone(confZones - 1)
            For j As Integer = 0 To confZones - 1
                configDateDevice.sectionConfNameZone(j).numZone = CStr(j + 1)
                configDateDevice.sectionConfNameZone(j).textSms = If(zones(j, 7), "")
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Which of the temperature lines carry values: sensors of zones 1-3 (U1..U3) and the
    ''' thermostabilisation (U4).
    ''' </summary>
    Private Function ReadEnabledThermoSensor(ByVal codeDevice As UInteger) As Boolean()
        Dim p() As Integer = dataIO_DB.GetTemprValues(CInt(codeDevice))
        Return New Boolean() {p(0) <> 0, p(1) <> 0, p(2) <> 0, p(3) <> 0}
    End Function

    ''' <summary>
    ''' Zone type as written in TYPES: the database code itself (0 охранная, 1 охранная - точка
    ''' доступа, 2 пожарная, 3 технологическая, 4 неиспользуемая), and 6 for a security zone with
    ''' control keys. ConvTypeZoneToValueInDB is its inverse.
    ''' </summary>
    Private Function ConvDBToConfFile(ByVal typeZoneDB As Byte, ByVal codeZone As UInteger) As String
        Return typeZoneDB.ToString
    End Function

    ''' <summary>
    ''' Database zone type of a TYPES value: 0..4 stay, 6 (security zone with control keys) is a
    ''' security zone, 0; any other value is an unused zone, 4.
    ''' </summary>
    Private Function ConvTypeZoneToValueInDB(ByVal typeInFile As UInteger) As Byte
        If typeInFile = alarmZoneWithKeys Then Return CByte(alarmZone)
        If typeInFile <= notUseZone Then Return CByte(typeInFile)
        Return CByte(notUseZone)
    End Function

    ''' <summary>
    ''' Decimal text of a hexadecimal value, with or without "0x": "0x1F" gives "31".
    ''' </summary>
    Private Function ConvHexToStr(ByVal hexValue As String) As String
        Dim digits As String = Trim(hexValue)
        If LCase(Mid(digits, 1, 2)) = "0x" Then digits = Mid(digits, 3)
        Return CLng("&H" & digits).ToString
    End Function

    ''' <summary>
    ''' Compares the versions in the file (GSM SVER, SREV, HVER, HREV, then the panel's) with the
    ''' expected massLen(0..7): "" when all are equal, otherwise a sentence naming both.
    ''' </summary>
    Private Function checkVERAndREVConfig(ByVal massLen() As Byte) As String
        Dim inFile() As Byte
        With configDateDevice
            inFile = {.sectionGSM.headGSM.SVER, .sectionGSM.headGSM.SREV, .sectionGSM.headGSM.HVER, .sectionGSM.headGSM.HREV,
                      .sectionPK.headPK.SVER, .sectionPK.headPK.SREV, .sectionPK.headPK.HVER, .sectionPK.headPK.HREV}
        End With
        If inFile.SequenceEqual(massLen) Then Return ""
        Return $"Версия конфигурации прибора (GSM модуль: ПО {inFile(0)}.{inFile(1)}, плата {inFile(2)}.{inFile(3)}; " &
               $"ПК: ПО {inFile(4)}.{inFile(5)}, плата {inFile(6)}.{inFile(7)}) не соответствует версии программы " &
               $"(GSM модуль: ПО {massLen(0)}.{massLen(1)}, плата {massLen(2)}.{massLen(3)}; ПК: ПО {massLen(4)}.{massLen(5)}, плата {massLen(6)}.{massLen(7)})."
    End Function

    ''' <summary>
    ''' Stores configDateDevice, just read from a file, as a new device and returns its code (0
    ''' when the device could not be added): phones (console phones from onPult), partitions
    ''' (masks PART, type from their zones), zones 1-6 (type, partition, tactics, SMS), relays,
    ''' device parameters, temperatures and keys. The inverse of the Read*FromDB functions.
    ''' </summary>
    Private Function saveConfigToDB() As UInt32
        Dim codeDev As UInteger
        Dim ordNum As Integer

        ordNum = dataIO_DB.MinNumForDevice("SELECT Приборы.ПорядковыйНомер FROM Приборы ORDER BY Приборы.ПорядковыйНомер")
        With configDateDevice.sectionGSM
            ' номер прибора и примечание - те же, что получает строка таблицы приборов
            codeDev = CUInt(dataIO_DB.InsertNewDeviceToDB1(CUInt(ordNum), configDateDevice.sectionPK.headPK.SUBTYPE, CStr(.PRIBOR), "-", "",
                                                           "Конфигурация прибора загружена из файла."))
            If codeDev = 0 Then
                MsgBox(" Внимание! Сбой при добавлении прибора в базу данных!", MsgBoxStyle.Exclamation)
                Return 0
            End If
            dataIO_DB.InsertNewTelCalls(codeDev, False)
            dataIO_DB.InsertNewDivisions(codeDev)
            dataIO_DB.InsertNewZones(codeDev)

            ' телефоны: строка i - слот Ti; "*" - свободный слот; пустая строка Z - "-"
            Dim telCalls(,) As String = dataIO_DB.GetAllRecTablTelCalls(CStr(codeDev))
            For i As Integer = 0 To Math.Min(UBound(telCalls, 1), confTelCalls - 1)
                Dim phone As String = Trim(.TEL(i, 0))
                Dim groups(7) As Char
                If phone = "" Or phone = "*" Then phone = "-"
                For k As Integer = 0 To 7
                    groups(k) = If(phone = "-" OrElse String.IsNullOrEmpty(.TEL(i, k + 1)), "-"c, .TEL(i, k + 1)(0))
                Next
                Dim zone As String = .z0_9(i)
                If zone Is Nothing Then
                    zone = "0"
                ElseIf Trim(zone) = "" Then
                    zone = "-"
                End If
                Dim digits As String = If(phone = "-", "-", dataIO_DB.GetOnlyDigitInStr(phone))
                dataIO_DB.UpdateTelCallsToDB(CUInt(telCalls(i, 0)), CUInt(i + 1), phone, digits, groups, .TEL(i, 9) = "1", " ", Trim(zone))
                If phone <> "-" AndAlso .onPult IsNot Nothing AndAlso Array.IndexOf(.onPult, i) >= 0 Then
                    dataIO_DB.UpdateTelephForPult(CInt(telCalls(i, 0)), digits, True)
                End If
            Next
            dataIO_DB.UpdateDeviceAdditnlParms(codeDev, .UPRAV <> 0, CUInt(.POVTOR), New String(.PAROL), configDateDevice.sectionPK.LIVE, New String(.USSD))
            dataIO_DB.UpdateDeviceTemperatures(CInt(codeDev),
                                               New Boolean() {.u1.enabledParam, .u2.enabledParam, .u3.enabledParam, .u4.enabledParam, .u4.isIncrease},
                                               New Integer() {.u4.numSens, .u1.thermMin, .u1.thermMax, .u2.thermMin, .u2.thermMax, .u3.thermMin, .u3.thermMax, .u4.thermoStabil})
        End With

        With configDateDevice.sectionPK
            ' разделы: маска PART, тип - по первой используемой зоне раздела, без зон - неиспользуемый
            Dim divisions(,) As String = dataIO_DB.GetDivisions(CStr(codeDev))
            For n As Integer = 0 To confDivisions - 1
                Dim typeDiv As UInteger = CUInt(notUseZone)
                For j As Integer = 0 To confZones - 1
                    If (.PART(n) And (1UI << j)) <> 0 AndAlso .TYPES(j) <> notUseZone Then
                        typeDiv = .TYPES(j)
                        Exit For
                    End If
                Next
                dataIO_DB.UpdateDivisToDB(CUInt(divisions(n, 0)), typeDiv, " ")
                dataIO_DB.ExecParams("UPDATE Разделы SET PART = ? WHERE КодРаздела = ?", CLng(.PART(n)), CInt(divisions(n, 0)))
            Next

            ' зоны 1-6: тип, раздел (первый раздел, в маске которого есть зона), тактики, SMS и реле
            Dim zones(,) As String = dataIO_DB.GetZones1(CStr(codeDev))
            For j As Integer = 0 To confZones - 1
                If zones(j, 0) Is Nothing Then Continue For
                Dim codeZone As UInteger = CUInt(zones(j, 0))
                Dim codeDiv As UInteger = 0
                For n As Integer = 0 To confDivisions - 1
                    If (.PART(n) And (1UI << j)) <> 0 Then
                        codeDiv = CUInt(divisions(n, 0))
                        Exit For
                    End If
                Next
                dataIO_DB.UpdateZonesPrt1(codeZone, .TYPES(j), codeDiv, zones(j, 3))
                Dim tactics(8) As Boolean
                For k As Integer = 0 To 8
                    tactics(k) = (.MODE(k) And (1UI << j)) <> 0
                Next
                dataIO_DB.SetDefTaktsZone(CInt(codeZone), tactics)
                Dim sms As String = ""
                If configDateDevice.sectionConfNameZone IsNot Nothing Then
                    For Each nameZone As configDataType.confNameZoneType In configDateDevice.sectionConfNameZone
                        If Val(nameZone.numZone) = j + 1 Then sms = Mid(If(nameZone.textSms, ""), 1, maxLenSMS)
                    Next
                End If
                Dim releBits As Byte = 0
                For n As Integer = 0 To maxNRele - 1
                    If (.RELAY(n, 1) And (1UI << j)) <> 0 Then releBits = releBits Or CByte(1 << n)
                Next
                dataIO_DB.UpdateAddParmsZone(codeZone, sms, releBits)
            Next

            ' параметры прибора (как их сохраняет форма ExtParamOnDevice), затем реле целиком
            Dim remoteRele As Integer = 0
            For n As Integer = 0 To 2
                If .RELAY(n, 0) = 20 Then remoteRele = remoteRele Or (1 << n)
            Next
            dataIO_DB.UpdateAddParms1Device(codeDev, New String() {CStr(.D5), CStr(.D2), CStr(.D3), CStr(.D4), CStr(.D1),
                                                                   CStr(.E2 <> 0), CStr(.E1 <> 0), CStr(remoteRele), CStr(.logicDOUBLE <> 0), CStr(False)})
            dataIO_DB.ExecParams("UPDATE Приборы SET ТипРеле1 = ?, ТипРеле2 = ?, ТипРеле3 = ?, ТипРеле4 = ?, Реле1 = ?, Реле2 = ?, Реле3 = ?, Реле4 = ? WHERE КодПРИБОРА = ?",
                         CLng(.RELAY(0, 0)), CLng(.RELAY(1, 0)), CLng(.RELAY(2, 0)), CLng(.RELAY(3, 0)),
                         CLng(.RELAY(0, 1)), CLng(.RELAY(1, 1)), CLng(.RELAY(2, 1)), CLng(.RELAY(3, 1)), CInt(codeDev))

            ' ключи: зона - tailOfKey, тип и код-портал - из keyLock (см. ReadKeyFromDB)
            If configDateDevice.sectionKey IsNot Nothing Then
                Dim numInZone(confZones - 1) As Integer
                For i As Integer = 0 To configDateDevice.sectionKey.Length - 1
                    Dim key As configDataType.keyType = configDateDevice.sectionKey(i)
                    Dim j As Integer = key.tailOfKey - 1
                    If j < 0 Or j >= confZones OrElse zones(j, 0) Is Nothing Then Continue For
                    Dim lock As String = If(key.keyLock, "00") & "00"
                    Dim idKey As String = If(key.keyID, "")
                    ' код Портала: набранные цифры - пары кода ключа в обратном порядке, без "f" (обратное transCodePortal)
                    Dim typedKey As String = idKey
                    If lock(1) = "1"c Then
                        typedKey = ""
                        For p As Integer = 1 To 9 Step 2
                            typedKey &= Mid(idKey, p + 1, 1) & Mid(idKey, p, 1)
                        Next
                        typedKey = typedKey.TrimEnd("f"c, "F"c)
                    End If
                    numInZone(j) += 1
                    dataIO_DB.ExecParams("INSERT INTO Ключи (НомерКлючаВСистеме, НомерКлючаВПриборе, ТипКлюча, ИД_КЛЮЧА, ИД_КЛЮЧА_ПОРТАЛ, ФИО, КодЗоны, КодРаздела, КодПользователя) VALUES (?, ?, ?, ?, ?, ' ', ?, 0, 0)",
                                         numInZone(j), i + 1, If(lock(0) = "1"c, 1, 0), typedKey, If(lock(1) = "1"c, idKey, "0"), CInt(zones(j, 0)))
                Next
            End If
        End With

        Return codeDev
    End Function

End Class
