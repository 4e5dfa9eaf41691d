Imports System.IO

''' <summary>
''' Общие константы, глобальные переменные и вспомогательные функции проекта.
''' Shared state of the forms: the configuration held in memory (configDateDevice), the type
''' tables, the dialog result code, the panel's volume label and the panel finder.
''' </summary>
Public Module PrjConstants

    ' GetAllKeysZone(sql, codeZone): the zone code (Ключи.КодЗоны) is the only ? parameter of both queries.
    ' Columns in order: 0 КодКлюча, 1 НомерКлючаВСистеме, 2 НомерКлючаВПриборе, 3 ФИО, 4 ТипКлюча,
    ' 5 ИД_КЛЮЧА, 6 ИД_КЛЮЧА_ПОРТАЛ.
    ' Охранная зона (тип 0): only control keys, ТипКлюча = 0.
    Public Const sSelAlarmKeysZone As String =
        "SELECT Ключи.КодКлюча, Ключи.НомерКлючаВСистеме, Ключи.НомерКлючаВПриборе, Ключи.ФИО, Ключи.ТипКлюча, Ключи.ИД_КЛЮЧА, Ключи.ИД_КЛЮЧА_ПОРТАЛ" &
        " FROM Ключи WHERE (Ключи.КодЗоны = ?) AND (Ключи.ТипКлюча = 0) ORDER BY Ключи.КодКлюча"
    ' Охранная зона - точка доступа (тип 1): every key of the zone, control (0) and access point (1);
    ' the Keys form filters them by type.
    Public Const sSelKeysZone As String =
        "SELECT Ключи.КодКлюча, Ключи.НомерКлючаВСистеме, Ключи.НомерКлючаВПриборе, Ключи.ФИО, Ключи.ТипКлюча, Ключи.ИД_КЛЮЧА, Ключи.ИД_КЛЮЧА_ПОРТАЛ" &
        " FROM Ключи WHERE (Ключи.КодЗоны = ?) ORDER BY Ключи.КодКлюча"

#Region "Типы приборов, зон, разделов"

    ' Order = index + 1, code = 100 * (index \ 3) + number of zones (2, 4, 8, 2, 4, 8, 3, 6, 9).
    ' Only typesDevice(7) is used by this version; the others must only differ from it.
    Public ReadOnly typesDevice() As String = {"ВС-ПК2 GSM", "ВС-ПК4 GSM", "ВС-ПК8 GSM",
                                               "MIRAVIO 2 GSM", "MIRAVIO 4 GSM", "MIRAVIO 8 GSM",
                                               "MIRAVIO - GSM 03 BM", "MIRAVIO - ДОМ GSM", "MIRAVIO - GSM 09 BM"}

    ' The index is the zone type code in the database (0 to 4). typesZone(0) must stay the
    ' 8 characters "Охранная": a zone type is recognised by its first 8 characters.
    Public ReadOnly typesZone() As String = {"Охранная", "Охранная - Точка доступа", "Пожарная",
                                             "Технологическая", "Неиспользуемая"}

    ' Partition types, with the same codes as the zone types.
    Public ReadOnly typesDivision() As String = {"Охранный", "Охранный - Точка доступа", "Пожарный",
                                                 "Технологический", "Неиспользуемый"}

    ' Numeric codes of the zone / partition types; (4) is "not used".
    Public ReadOnly typeDivAndZone() As UInteger = {0UI, 1UI, 2UI, 3UI, 4UI}

    ' Columns Group1..Group8 of mainFormVS.tableTel_GrpEvents.
    Public ReadOnly indGrTelCall() As Integer = {3, 4, 5, 6, 7, 8, 9, 10}

#End Region

#Region "Реле"

    Public Const maxNRele As Integer = 4

    ' releDefault(relay, 0) is the default relay type, (relay, 1) its zone mask (same layout as
    ' sectionPK.RELAY): 1 Пожар, 0 Тревога, 10 Неисправность, 14 Оповещение.
    Public ReadOnly releDefault(,) As UInteger = {{1UI, 0UI}, {0UI, 0UI}, {10UI, 0UI}, {14UI, 0UI}}

    ' Relay type codes of row 0 of the Reles dialog, written when it closes (20 = дистанционное).
    Public globTypeRele1 As UInteger = 0UI
    Public globTypeRele2 As UInteger = 0UI
    Public globTypeRele3 As UInteger = 0UI
    Public globTypeRele4 As UInteger = 0UI

    ' Глобальная переменная "Альтернативная логика" реле.
    Public isAltLogicRele As Boolean = False
    ' The database supports "дубль реле".
    Public isDoubluReleAccess As Boolean = False

#End Region

#Region "Глобальные переменные форм"

    ' Строка подключения к БД; set in mainFormVS_Load before any workWithDB is built.
    Public connProviderConfig As String = ""

    ' Last button of a dialog: 0 Изменить, 1 Отменить, 2 Применить/OK, 3 Исходные значения;
    ' -1 and 111 mean "no button yet". Callers apply the dialog's values only on 2.
    Public endBttnPrsExtForm As Integer = 0

    ' Zone 1 is an access point ("Охранная - Точка доступа").
    Public checkPointAccess As Boolean = False

    ' КодЗоны of the zone whose keys are being edited.
    Public codeZonePublic As Integer = 0

    ' Zone row index handed to the extended-parameters dialog of a zone.
    Public numZoneForExtrPar As Integer = 0

    ' Device password as stored in the database.
    Public passwordDeviceInDB As String = ""

#End Region

#Region "Прибор (съёмный диск)"

    ' The panel writes the code of a touched key into this file in its root.
    Public Const fileTMCode As String = "TM-CODE.TXT"

    ' Volume label of the panel's drive; mainFormVS sets it from the selected device type.
    Public seekingLabel As String = "V_DM_GSM"

    ' Setting: a folder used as the panel's drive instead of searching the drives (the panel
    ' stand-in plays the panel on that folder).
    Private Const deviceDirEnvVariable As String = "ALLALIN_DEVICE_DIR"

    ''' <summary>
    ''' Returns the root of the panel's drive, ending with a separator (e.g. "E:\"), or "" when no
    ''' panel is connected. When the environment variable ALLALIN_DEVICE_DIR names an existing
    ''' folder, that folder is returned instead, with a trailing "\". Otherwise the drive is the one
    ''' whose volume label equals seekingLabel (case ignored). Under Mono the volume label is the
    ''' mount path, so the last component of the mount point (/media/$USER/LABEL) is compared too.
    ''' Never throws.
    ''' </summary>
    Public Function getPathToDeviceVSPKGSM() As String
        Dim standInDir As String = ""
        Try
            standInDir = Environment.GetEnvironmentVariable(deviceDirEnvVariable)
            If Not String.IsNullOrEmpty(standInDir) Then
                If Directory.Exists(standInDir) Then
                    Return WithTrailingSeparator(standInDir)
                End If
            End If
        Catch ex As Exception
            ' a bad setting is ignored: the drives are searched
        End Try

        If String.IsNullOrEmpty(seekingLabel) Then Return ""

        Dim drives() As DriveInfo
        Try
            drives = DriveInfo.GetDrives()
        Catch ex As Exception
            Return ""
        End Try

        For Each drv As DriveInfo In drives
            Try
                ' Drives that are not ready throw on VolumeLabel.
                If drv.IsReady AndAlso IsDriveOfDevice(drv) Then
                    Return WithTrailingSeparator(drv.RootDirectory.FullName)
                End If
            Catch ex As Exception
                ' IOException, UnauthorizedAccessException ... : not the panel
            End Try
        Next

        Return ""
    End Function

    ' True when the drive's volume label, or under Mono the last component of its mount point,
    ' equals seekingLabel.
    Private Function IsDriveOfDevice(ByVal drv As DriveInfo) As Boolean
        Dim label As String = ""
        Try
            label = drv.VolumeLabel
        Catch ex As Exception
            label = ""
        End Try
        If label IsNot Nothing AndAlso
           String.Equals(label.Trim(), seekingLabel.Trim(), StringComparison.OrdinalIgnoreCase) Then
            Return True
        End If

        If Path.DirectorySeparatorChar = "/"c Then
            Dim mountPoint As String = drv.RootDirectory.FullName.TrimEnd("/"c, "\"c)
            Dim lastPart As String = mountPoint.Substring(mountPoint.LastIndexOfAny({"/"c, "\"c}) + 1)
            If lastPart <> "" AndAlso
               String.Equals(lastPart, seekingLabel.Trim(), StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        End If
        Return False
    End Function

    ' Callers append "CFG\SAVE.TXT", "TM-CODE.TXT" and the like with no separator, so the root
    ' ends with "\" (MONO_IOMAP=all maps it at run time). "E:\" stays "E:\", "/mnt/x/" becomes
    ' "/mnt/x\", and a bare root ("/") is kept as it is.
    Private Function WithTrailingSeparator(ByVal dirPath As String) As String
        Dim trimmed As String = dirPath.TrimEnd("\"c, "/"c)
        If trimmed = "" Then Return dirPath
        Return trimmed & "\"
    End Function

#End Region

#Region "Конфигурация прибора в памяти"

    ' The configuration exchanged with the panel (file CFG\SAVE.TXT / CFG\Load.txt) and with the
    ' database. It must be a field: the code assigns through chains of structure fields and
    ' passes it ByRef.
    Public configDateDevice As configDataType

#End Region

#Region "Разбор строк конфигурационного файла"

    ''' <summary>
    ''' Splits a comma list into its items, empty items included, each item trimmed.
    ''' "" or Nothing gives one empty item {""}; "U1=" therefore reads as a disabled channel and
    ''' "T3=1,1S,,x" gives {"1", "1S", "", "x"}.
    ''' </summary>
    Public Function StrCommaToOneDimenArr(ByVal valueParam As String) As String()
        If valueParam Is Nothing Then
            Return New String() {""}
        End If
        Dim items() As String = valueParam.Split(","c)
        For i As Integer = 0 To items.Length - 1
            items(i) = items(i).Trim()
        Next
        Return items
    End Function

    ''' <summary>
    ''' Converts a comma list of numbers into UInteger values, one per item. An item starting with
    ''' "0x" (or "0X") is hexadecimal ("0x1F" gives 31), any other item decimal ("13" gives 13).
    ''' A blank list gives an empty array. A bad item (empty, not a number, negative or too large)
    ''' throws FormatException or OverflowException to the caller.
    ''' Example: "13,0x1FF" gives {13, 511}.
    ''' </summary>
    Public Function StrCommaToArrUint32(ByVal valueParam As String) As UInteger()
        If valueParam Is Nothing OrElse valueParam.Trim() = "" Then
            Return New UInteger() {}
        End If

        Dim items() As String = valueParam.Split(","c)
        Dim result(items.Length - 1) As UInteger
        For i As Integer = 0 To items.Length - 1
            Dim item As String = items(i).Trim()
            If item.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                Dim digits As String = item.Substring(2)
                If digits = "" Then
                    Throw New FormatException("Пустое шестнадцатеричное значение: '" & item & "'")
                End If
                result(i) = UInteger.Parse(digits, Globalization.NumberStyles.AllowHexSpecifier,
                                           Globalization.CultureInfo.InvariantCulture)
            Else
                result(i) = UInteger.Parse(item, Globalization.NumberStyles.None,
                                           Globalization.CultureInfo.InvariantCulture)
            End If
        Next
        Return result
    End Function

#End Region

End Module

''' <summary>
''' Configuration of a device: the GSM module section, the panel (ПК) section, the keys and the
''' zone names. Bounds are set by mainFormVS.CreateStructConfigDateDevice: TEL(9, 9), z0_9(9),
''' TYPES(5), MODE(8), PART(3), RELAY(3, 1), sectionKey and sectionConfNameZone empty.
''' </summary>
Public Structure configDataType

    ' Заголовок секции ("* TYPE=", "* SUBTYPE=", "* SVER=", "* SREV=", "* HVER=", "* HREV=",
    ' "* MOD_ID="), the same for both sections; names are case-insensitive, so headGSM.type and
    ' headPK.TYPE are the same field.
    Public Structure headerType
        Public [TYPE] As Byte
        ' Integer, not Byte: the panel's SUBTYPE is banded to 1xx/2xx after a file read
        ' ((SUBTYPE Mod 100) + 200 can exceed 255).
        Public SUBTYPE As Integer
        Public SVER As Byte
        Public SREV As Byte
        Public HVER As Byte
        Public HREV As Byte
        Public MOD_ID As Integer
    End Structure

    ' Термодатчик зоны (U1..U3): "U1=min,max", or "U1=" when disabled.
    Public Structure thermZoneType
        Public thermMin As Integer
        Public thermMax As Integer
        Public enabledParam As Boolean
    End Structure

    ' Термостабилизация (U4): "U4=numSens,thermoStabil,1|0".
    Public Structure thermStabType
        Public numSens As Integer
        Public thermoStabil As Integer
        Public isIncrease As Boolean
        Public enabledParam As Boolean
    End Structure

    ' **** Конфигурация GSM модуля ****
    Public Structure gsmSectionType
        Public headGSM As headerType
        Public PROG_ID As UShort
        Public PRIBOR As Byte
        Public PAROL() As Char
        Public UPRAV As Byte
        Public POVTOR As Byte
        Public USSD() As Char
        ' 10 phone slots x 10 columns: 0 number ("*" = empty slot), 1..8 event groups
        ' (S, V, W, Z or -), 9 the last item of the line.
        Public TEL(,) As String
        Public PULT_POVTOR As Byte
        ' Indexes of the phone slots that go to the console ("на пульт").
        Public onPult() As Integer
        Public u1 As thermZoneType
        Public u2 As thermZoneType
        Public u3 As thermZoneType
        Public u4 As thermStabType
        ' Lines Z0..Z9: zone number of each phone slot.
        Public z0_9() As String
    End Structure

    ' **** Конфигурация приемно-контрольного прибора ****
    Public Structure pkSectionType
        Public headPK As headerType
        ' Zone types of zones 1-6 as database codes (0-4; 6 = security zone with control keys).
        Public TYPES() As Byte
        ' Nine tactic bit masks, bit j = zone j + 1.
        Public MODE() As UInteger
        ' Zone bit masks of partitions 1-4.
        Public PART() As UInteger
        ' RELAY(relay, 0) = relay type, RELAY(relay, 1) = zone bit mask.
        Public RELAY(,) As UInteger
        Public D1 As UShort
        Public D2 As Byte
        Public D3 As Byte
        Public D4 As Byte
        Public D5 As Byte
        Public E1 As Byte
        Public E2 As Byte
        ' File key "DOUBLE=".
        Public logicDOUBLE As Byte
        ' In tenths: 35 is written as "LIVE=3.5".
        Public LIVE As Integer
    End Structure

    ' **** Конфигурация ключей ТМ ****: "TM<i>=0x" + keyID (12) + tailOfKey (2 digits) + keyLock (2).
    Public Structure keyType
        Public keyID As String
        Public tailOfKey As Byte
        Public keyLock As String
    End Structure

    ' **** Конфигурация имен зон ****: "ZN<n>=textSms".
    Public Structure confNameZoneType
        Public numZone As String
        Public textSms As String
    End Structure

    Public sectionGSM As gsmSectionType
    Public sectionPK As pkSectionType
    Public sectionKey() As keyType
    Public sectionConfNameZone() As confNameZoneType

End Structure
