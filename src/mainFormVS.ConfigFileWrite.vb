' Builds a device configuration text file from the shared PrjConstants.configDateDevice structure
' and writes it either straight into the connected device's CFG folder or to a file the user
' picks; it also handles program exit and which protection-tactic menu items are offered.
' WriteConfDevToFileAndDevice drives the export: it takes the device ID from the selected grid
' row, refills configDateDevice from the database section by section, then hands the zone codes to
' WriteConfigDToFile. WriteConfigDToFile emits the GSM, controller, key and zone-name sections in
' that order using code page 1251. Exit and main-form closing both compress the database once its
' file passes limSizeDB, and bodySelectConf enables tactic items according to the numeric device
' type of the current grid row.
Imports System.Text
Imports JRO
Imports System.IO
Imports System.Resources


Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    '============================= записываем файл конфигурации в прибор или на диск
    Private Function WriteConfigDToFile( _
                                        ByVal ArrCodeZone() As UInteger, _
                                        ByVal codeDevice As UInteger, _
                                        ByVal nameFile As String) As Integer


        ' Returns 0 after the file is written and 111 when the user declines, cancels the dialog
        ' or the CFG folder is missing; no other codes are returned. The output folder is the
        ' device's CFG folder when getPathToDeviceVSPKGSM reports a connected device, otherwise
        ' pathToHelpS after the user agrees to go on.
        Dim pathToDeviceVSPK_GSM As String = ""
        pathToDeviceVSPK_GSM = PrjConstants.getPathToDeviceVSPKGSM()

        If Not pathToDeviceVSPK_GSM = "" Then
            ' nameFile is appended straight after this folder, e.g. device path + "CFG" +
            ' "\Load.txt", so the file name itself supplies the separator.
            SaveFileDialog1.InitialDirectory = pathToDeviceVSPK_GSM + "CFG"
        Else

            ' Answering No aborts with 111 before any file is touched.
            Dim msgResult As Integer = MsgBox(" Не обнаружено подключение прибора MIRAVIO - ДОМ GSM ! Продолжить?", MsgBoxStyle.YesNo, "")
            If msgResult = vbNo Then Return 111

            SaveFileDialog1.InitialDirectory = pathToHelpS
        End If


        SaveFileDialog1.FileName = nameFile
        SaveFileDialog1.Filter = "txt-файлы (*.txt)|*.txt|Все файлы (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 2

        ' Built by plain concatenation, so nameFile must begin with a backslash, as "\Load.txt"
        ' does in WriteConfDevToFileAndDevice.
        Dim fullFileToDevice As String = SaveFileDialog1.InitialDirectory + SaveFileDialog1.FileName
        ' For device program IDs 7 to 9 the CFG folder must exist, and the target file is created
        ' or, if present, truncated to zero length before writing; for other types the file is
        ' only created when absent.
        If (numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9) Then 'если прибор с кодом ПРОГ_ИД = 7-9
            '
            If Not System.IO.Directory.Exists(SaveFileDialog1.InitialDirectory) Then
                ' Returns 111 without creating anything when the CFG folder is missing.
                MsgBox(" Внимание! Сбой, у прибора отсутствует в корневой директории каталог 'CFG\' !")
                Return 111
            End If
            '
            If Not System.IO.File.Exists(fullFileToDevice) Then '   проверка наличия необходимого файла в прибора
                ' File.Create returns an open stream; Dispose releases it at once so the
                ' StreamWriter below can open the same path.
                System.IO.File.Create(fullFileToDevice).Dispose() ' необходимо при первом обращении файла.
            Else
                System.IO.File.Create(fullFileToDevice).Dispose()
            End If

        Else
            If Not System.IO.File.Exists(fullFileToDevice) Then '   проверка наличия необходимого файла в прибора
                System.IO.File.Create(fullFileToDevice).Dispose() ' необходимо при первом обращении файла.
            End If
        End If

        ' For types 7 to 9 the full path is put into FileName and the dialog is shown only when no
        ' device was found, so with a connected device the file is written without asking.
        If (numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9) Then
            SaveFileDialog1.FileName = SaveFileDialog1.InitialDirectory + SaveFileDialog1.FileName
            If (pathToDeviceVSPK_GSM = "") Then
                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Return 111
                End If
            End If
        Else
            ' Other types always go through the dialog, and its FileName then holds the path the
            ' user chose.
            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return 111
        End If

        Dim indexStr As Integer = 0
        ' InStr with CompareMethod.Text ignores case and matches anywhere in the name, so
        ' "cfg.TXT" is kept as is while "cfg" becomes "cfg.txt"; a name holding ".txt" in the
        ' middle also gets no suffix.
        indexStr = InStr(SaveFileDialog1.FileName, ".txt", CompareMethod.Text)
        If indexStr = 0 Then
            SaveFileDialog1.FileName = SaveFileDialog1.FileName + ".txt"
        End If

        Dim sw As StreamWriter
        ' Overwrites any existing content (append is False) and uses Windows-1251, so Cyrillic
        ' characters are stored one byte each.
        sw = New StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.GetEncoding(1251))

        'запись секции GSM
        '---------------------------------- Основное конфигурируемое ---------------------------------------
        '
        sw.WriteLine("**** Конфигурация GSM модуля ****")
        ' Header lines start with "* " and copy the GSM module header fields unchanged.
        sw.WriteLine("* TYPE=" & PrjConstants.configDateDevice.sectionGSM.headGSM.type)
        sw.WriteLine("* SUBTYPE=" & PrjConstants.configDateDevice.sectionGSM.headGSM.subType)
        sw.WriteLine("* SVER=" & PrjConstants.configDateDevice.sectionGSM.headGSM.sver)
        sw.WriteLine("* SREV=" & PrjConstants.configDateDevice.sectionGSM.headGSM.srev)
        sw.WriteLine("* HVER=" & PrjConstants.configDateDevice.sectionGSM.headGSM.hver)
        sw.WriteLine("* HREV=" & PrjConstants.configDateDevice.sectionGSM.headGSM.hrev)
        sw.WriteLine("* MOD_ID=" & PrjConstants.configDateDevice.sectionGSM.headGSM.mod_id)

        sw.WriteLine("PROG_ID=" + CStr(PrjConstants.configDateDevice.sectionGSM.PROG_ID))

        sw.Write("PRIBOR=")
        ' PRIBOR is zero-padded to two digits: 7 is written as "07", 12 as "12".
        If (PrjConstants.configDateDevice.sectionGSM.PRIBOR < 10) Then
            sw.WriteLine("0" + CStr(PrjConstants.configDateDevice.sectionGSM.PRIBOR))
        Else
            sw.WriteLine(PrjConstants.configDateDevice.sectionGSM.PRIBOR)
        End If
        '
        sw.WriteLine("PAROL=" + New String(PrjConstants.configDateDevice.sectionGSM.PAROL))
        sw.WriteLine("UPRAV=" & PrjConstants.configDateDevice.sectionGSM.UPRAV)
        sw.WriteLine("POVTOR=" & PrjConstants.configDateDevice.sectionGSM.POVTOR)
        ' Like PAROL, USSD is held as a character array and written as a string built from it.
        sw.WriteLine("USSD=" + New String(PrjConstants.configDateDevice.sectionGSM.USSD))
        '
        For i As Integer = 0 To 9
            ' Ten phone lines T0..T9 come from the TEL grid. A row whose first cell is "*" is
            ' written as "T<n>=*"; otherwise cell 0 is followed by cells 1 to 8, each prefixed
            ' with its column number, then cell 9 with no prefix, e.g. row 2 gives
            ' "T2=c0,1c1,2c2,...,8c8,c9".
            sw.Write("T" + i.ToString + "=")
            If PrjConstants.configDateDevice.sectionGSM.TEL( _
                i, 0) <> "*" Then
                sw.Write(PrjConstants.configDateDevice.sectionGSM.TEL(i, 0) + ",")

                For ij = 1 To 8
                    sw.Write(ij.ToString + PrjConstants.configDateDevice.sectionGSM.TEL(i, ij) + ",")
                Next

                sw.Write(PrjConstants.configDateDevice.sectionGSM.TEL(i, 9))
            Else
                sw.Write("*")
            End If
            sw.WriteLine()
        Next

        sw.WriteLine("PULT_POVTOR=" & PrjConstants.configDateDevice.sectionGSM.PULT_POVTOR)
        '
        '---------------------------------- Пакетный подбор ПК удаленно -----------------------------------
        Dim isEnableThermSens() As Boolean
        ' The thermostat lines U1..U4 and the Z0..Z9 lines are written only when the controller
        ' SUBTYPE is above 100; for other types the GSM section ends at PULT_POVTOR.
        If (PrjConstants.configDateDevice.sectionPK.headPK.SUBTYPE > 100) Then
            ' ReadEnabledThermoSensor's result replaces this array, and it must hold at least four
            ' flags, one per U line.
            isEnableThermSens = {False, False, False, False}
            '
            'считать выбор термодатчиков
            isEnableThermSens = ReadEnabledThermoSensor(codeDevice)

            '-   - -   U1
            If isEnableThermSens(0) = True Then
                ' An enabled sensor is written as "min,max"; a disabled one leaves the value
                ' empty, i.e. "U1=" alone.
                sw.Write("U1=" & PrjConstants.configDateDevice.sectionGSM.u1.thermMin)
                sw.WriteLine("," & PrjConstants.configDateDevice.sectionGSM.u1.thermMax)
            Else
                sw.WriteLine("U1=")
            End If
            '-   - -   U2
            If isEnableThermSens(1) = True Then
                sw.Write("U2=" & PrjConstants.configDateDevice.sectionGSM.u2.thermMin)
                sw.WriteLine("," & PrjConstants.configDateDevice.sectionGSM.u2.thermMax)
            Else
                sw.WriteLine("U2=")
            End If
            '-   - -   U3
            If isEnableThermSens(2) = True Then
                sw.Write("U3=" & PrjConstants.configDateDevice.sectionGSM.u3.thermMin)
                sw.WriteLine("," & PrjConstants.configDateDevice.sectionGSM.u3.thermMax)
            Else
                sw.WriteLine("U3=")
            End If
            '-   - -   U4
            If isEnableThermSens(3) = True Then
                ' U4 carries three values: sensor number, thermoStabil and 1 or 0 for isIncrease,
                ' e.g. "U4=2,20,1".
                sw.Write("U4=" & PrjConstants.configDateDevice.sectionGSM.u4.numSens)
                sw.Write("," & PrjConstants.configDateDevice.sectionGSM.u4.thermoStabil)
                If (PrjConstants.configDateDevice.sectionGSM.u4.isIncrease = True) Then
                    sw.WriteLine("," + "1")
                Else
                    sw.WriteLine("," + "0")
                End If

            Else
                sw.WriteLine("U4=")
            End If

            ' запись Z0-Z9
            For i As Integer = 0 To 9
                ' A trimmed "-" gives an empty value, a blank entry gives "0", and anything else
                ' is written untrimmed.
                If (Trim(PrjConstants.configDateDevice.sectionGSM.z0_9(i)) = "-") Then
                    sw.WriteLine("Z" & i & "=")
                ElseIf (Trim(PrjConstants.configDateDevice.sectionGSM.z0_9(i)) = "") Then
                    sw.WriteLine("Z" & i & "=0")
                Else
                    sw.WriteLine("Z" & i & "=" & PrjConstants.configDateDevice.sectionGSM.z0_9(i))
                End If

            Next
        End If


        'запись секции ПК
        '--------------------------------  Основное конфигурируемое -----------------------------------------
        sw.WriteLine("**** Конфигурация приемно-контрольного прибора ****")
        ' The controller section starts with the same kind of "* " header lines, taken from
        ' headPK.
        sw.WriteLine("* TYPE=" & PrjConstants.configDateDevice.sectionPK.headPK.TYPE)
        ' SUBTYPE is always written as 6, independent of headPK.SUBTYPE, which still decides the
        ' SUBTYPE > 100 branches.
        sw.WriteLine("* SUBTYPE=6")
        sw.WriteLine("* SVER=" & PrjConstants.configDateDevice.sectionPK.headPK.SVER)
        sw.WriteLine("* SREV=" & PrjConstants.configDateDevice.sectionPK.headPK.SREV)
        sw.WriteLine("* HVER=" & PrjConstants.configDateDevice.sectionPK.headPK.HVER)
        sw.WriteLine("* HREV=" & PrjConstants.configDateDevice.sectionPK.headPK.HREV)
        sw.WriteLine("* MOD_ID=" & PrjConstants.configDateDevice.sectionPK.headPK.MOD_ID)

        '
        sw.Write("TYPES=")

        ' TYPES always has nine values: six converted from the database type and zone code for
        ' zones 0 to 5, which needs ArrCodeZone to hold at least six entries, then three fixed
        ' zeros.
        For index As Integer = 0 To 5
            sw.Write(ConvDBToConfFile(PrjConstants.configDateDevice.sectionPK.TYPES(index), ArrCodeZone(index)) & ",")
        Next

        For index As Integer = 7 To 8
            sw.Write("0" + ",")
        Next

        sw.Write("0")

        sw.WriteLine("")

        sw.Write("MODE=")

        ' MODE takes nine entries, MODE(0) to MODE(8), as unpadded upper-case hex: 255 becomes
        ' 0xFF and 5 becomes 0x5; only the last has no trailing comma.
        For index As Integer = 0 To 7
            sw.Write("0x" + Hex(PrjConstants.configDateDevice.sectionPK.MODE(index)) + ",")
        Next
        sw.Write("0x" + Hex(PrjConstants.configDateDevice.sectionPK.MODE(8)) + "")
        sw.WriteLine("")
        '
        sw.Write("PART=")

        ' PART holds four hex values in the same format.
        For i As Integer = 0 To 2
            sw.Write("0x" + Hex(PrjConstants.configDateDevice.sectionPK.PART(i)) + ",")
        Next
        sw.Write("0x" + Hex(PrjConstants.configDateDevice.sectionPK.PART(3)))
        sw.WriteLine()
        '
        For i As Integer = 0 To 3
            ' RELAY1..RELAY4 come from rows 0 to 3: column 0 in decimal, column 1 in hex, e.g.
            ' "RELAY1=3,0x1F".
            sw.Write("RELAY" + (i + 1).ToString + "=")
            sw.Write(PrjConstants.configDateDevice.sectionPK.RELAY(i, 0) & ",")
            sw.Write("0x" + Hex(PrjConstants.configDateDevice.sectionPK.RELAY(i, 1)))
            sw.WriteLine()
        Next
        '
        sw.WriteLine("D1=" + CStr(PrjConstants.configDateDevice.sectionPK.D1))
        sw.WriteLine("D2=" & PrjConstants.configDateDevice.sectionPK.D2)
        sw.WriteLine("D3=" & PrjConstants.configDateDevice.sectionPK.D3)
        sw.WriteLine("D4=" & PrjConstants.configDateDevice.sectionPK.D4)
        sw.WriteLine("D5=" & PrjConstants.configDateDevice.sectionPK.D5)
        sw.WriteLine("E1=" & PrjConstants.configDateDevice.sectionPK.E1)
        sw.WriteLine("E2=" & PrjConstants.configDateDevice.sectionPK.E2)
        sw.WriteLine("DOUBLE=" & PrjConstants.configDateDevice.sectionPK.logicDOUBLE)
        '
        If (PrjConstants.configDateDevice.sectionPK.headPK.SUBTYPE > 100) Then
            ' LIVE is stored in tenths and written divided by 10, so 35 becomes 3.5; CStr follows
            ' the current culture, which decides whether the separator is a point or a comma.
            sw.WriteLine("LIVE=" + CStr(PrjConstants.configDateDevice.sectionPK.LIVE / 10.0))
        End If

        'запись секции Key
        '-------------------------------- Пакетный подбор  ключей удаленно ----------------------------------
        sw.WriteLine("**** Конфигурация ключей ТМ ****")
        ' One TM line per sectionKey element, numbered from 0: "0x" plus keyID, tailOfKey
        ' zero-padded to two digits, then keyLock appended directly, e.g. tail 5 gives "...05".
        For i As Integer = 0 To PrjConstants.configDateDevice.sectionKey.Length - 1
            sw.Write("TM" + i.ToString + "=0x" + PrjConstants.configDateDevice.sectionKey(i).keyID)

            If (PrjConstants.configDateDevice.sectionKey(i).tailOfKey < 10) Then
                sw.Write("0")
            End If

            sw.Write(PrjConstants.configDateDevice.sectionKey(i).tailOfKey)
            sw.Write(PrjConstants.configDateDevice.sectionKey(i).keyLock)
            sw.WriteLine()
        Next

        'запись секции ConfNameZone
        '-------------------------------- Пакетный подбор --------------------------------------------------
        sw.WriteLine("**** Конфигурация имен зон ****")
        For i As Integer = 0 To PrjConstants.configDateDevice.sectionConfNameZone.Length - 1
            ' Only zones with non-blank text are written, and numbering starts at 1, so element 0
            ' is ZN1; blank zones leave gaps rather than shifting later numbers.
            If (Trim(PrjConstants.configDateDevice.sectionConfNameZone(i).textSms) <> "") Then
                sw.Write("ZN" + (i + 1).ToString + "=" + PrjConstants.configDateDevice.sectionConfNameZone(i).textSms)
                sw.WriteLine()
            End If

        Next
        '
        sw.Close()
        ' очищение промежуточных код  записи в файл

        sw = New StreamWriter((SaveFileDialog1.InitialDirectory + "\temp"), False, System.Text.Encoding.GetEncoding(1251))
        sw.WriteLine()
        sw.Close()
        ' The temp file written with one empty line just above is removed again, after the
        ' configuration file was already closed, so this step leaves no extra file in the folder.
        My.Computer.FileSystem.DeleteFile(SaveFileDialog1.InitialDirectory + "\temp")

        Return 0
    End Function


    ''' <summary>
    ''' Returns True only when the file was written and a device is connected at the time of the
    ''' check; a disk-only export shows a success message yet returns False, the same as a write
    ''' error, so callers cannot tell these two apart from the result.
    ''' </summary>
    Private Function WriteConfDevToFileAndDevice() As Boolean

        Dim Dev_ID As UInteger = 0
        ' codeZone(5) gives six elements; it is handed to ReadPKFromDB and then to
        ' WriteConfigDToFile, which reads indexes 0 to 5.
        Dim codeZone(5) As UInteger

        ' Requires at least one selected row in tableAllDevices; the device ID is read from the
        ' first cell of the first selected row.
        Dev_ID = CType(tableAllDevices.SelectedRows.Item(0).Cells(0).Value, UInteger)

        ' configDateDevice is shared state: it is recreated here, then the Read* calls fill it and
        ' WriteConfigDToFile reads it.
        CreateStructConfigDateDevice(PrjConstants.configDateDevice)

        ' A failed section read only shows a warning; the export still goes on with whatever that
        ' section holds.
        If (Not ReadGSMFromDB(Dev_ID)) Then
            MsgBox(" Внимание! Ошибка при чтении или заполнении промежуточных структур данных, для выгрузки в конфигурационный файл секции GSM! )", MsgBoxStyle.Exclamation, "")
        End If

        If (Not ReadPKFromDB(Dev_ID, codeZone)) Then
            MsgBox(" Внимание! Ошибка при чтении или заполнении промежуточных структур данных, для выгрузки в конфигурационный файл секции ПК! )", MsgBoxStyle.Exclamation, "")
        End If

        ' saveChangeMaskInPART runs after the controller section is read and before the file is
        ' written, so any change it makes to the shared data is what gets exported.
        saveChangeMaskInPART()

        If (Not ReadKeyFromDB(Dev_ID)) Then
            MsgBox(" Внимание! Ошибка при чтении или заполнении промежуточных структур данных, для выгрузки в конфигурационный файл секции Кey! )", MsgBoxStyle.Exclamation, "")
        End If

        If (Not ReadConfNameZoneFromDB(Dev_ID)) Then
            MsgBox(" Внимание! Ошибка при чтении или заполнении промежуточных структур данных, для выгрузки в конфигурационный файл секции 'имен зон'! )", MsgBoxStyle.Exclamation, "")
        End If

        '   ----------------------------------  запись в файл (на диск или прибор)   --------------------------


        If (Not (WriteConfigDToFile(codeZone, Dev_ID, "\Load.txt") = 0)) Then
            ' Any non-zero result, including 111 from a user cancel, is reported as a write error.
            MsgBox(" Внимание! Ошибка при записи данных в файл (на диск или прибор)!)", MsgBoxStyle.Exclamation)
            Return False

        Else
            ' The device path is fetched again here; when it is empty the export went to disk.
            Dim pathToDeviceVSPK_GSM As String = ""
            pathToDeviceVSPK_GSM = PrjConstants.getPathToDeviceVSPKGSM()
            If pathToDeviceVSPK_GSM = "" Then

                MsgBox("   Конфигурация  прибора  успешно  выгружена в файл на диск! ", MsgBoxStyle.Information, "")
                Return False
            End If
        End If
        Return True
    End Function

    '------------------------------------- проверка размера БД на диске ----------------------------------------

    Private Function checkLimSizeDB() As Boolean

        ' Shows a wait cursor while the size check and any compression run. FileLen gives the
        ' database file length in bytes, and compressionDB is called only when it is above
        ' limSizeDB.
        Cursor = Cursors.WaitCursor
        Dim dbsLen As Integer = 0
        dbsLen = FileLen(pathToDBS)   'Функция FileLen возвращает длину файла.
        If (dbsLen > limSizeDB) Then
            compressionDB()
        End If

        Cursor = Cursors.Default
        ' Return Nothing from a Boolean function yields False, and the callers ignore the result.
        Return Nothing
    End Function


    ''' <summary>
    ''' Both Exit menu items share this handler.
    ''' </summary>
    Private Sub ВыходToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ВыходToolStripMenuItem.Click, ВыходToolStripMenuItem1.Click

        ' End terminates the process straight away, so the size check has to run before it.
        checkLimSizeDB()
        End

    End Sub

    ''' <summary>
    ''' Закрытие главного окна делает то же, что "Выход": БД сверх limSizeDB сжимается. Программа
    ''' затем завершается сама, после закрытия главной формы.
    ''' </summary>
    Private Sub mainFormVS_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        checkLimSizeDB()
    End Sub

#Region "Выбор тактики"
    ''' <summary>
    ''' Resets the tactic menu items' background to MediumSeaGreen.
    ''' </summary>
    Private Sub SetDefColotAllTaktik()
        УправТеплЗащЗатоплToolStripMenuItem.BackColor = Color.MediumSeaGreen
        ЗагородныйДомToolStripMenuItem.BackColor = Color.MediumSeaGreen
        ДляДомаИОфисаВариант1ToolStripMenuItem.BackColor = Color.MediumSeaGreen
        ДляДомаИОфисаВариант2ToolStripMenuItem.BackColor = Color.MediumSeaGreen
        ДляДомаИОфисаВариант3ToolStripMenuItem.BackColor = Color.MediumSeaGreen
        НадежнаяОхранаToolStripMenuItem.BackColor = Color.MediumSeaGreen
        УправТеплЗащЗатоплToolStripMenuItem.BackColor = Color.MediumSeaGreen
        ОхранаОтПожараToolStripMenuItem.BackColor = Color.MediumSeaGreen
    End Sub

    ''' <summary>
    ''' Enables the tactic menu items and icon controls for the device type of the current row in
    ''' tableAllDevices; with no current row nothing changes.
    ''' </summary>
    Private Sub bodySelectConf()

        '   по типу прибора с базы.
        Dim codeDevice As Integer
        Dim verDevice As Integer = 0

        If (tableAllDevices.CurrentRow IsNot Nothing) Then

            Dim index As Integer = tableAllDevices.CurrentRow.Index
            ' Column 2 holds the device type text, converted to a numeric code by
            ' ConvTypeDeviceTextToDig, which also receives verDevice.
            Dim cellValueType_Ver_Dev = CStr(tableAllDevices.Item(2, index).Value)

            ' With an empty type cell the user may quit; if they stay, the items keep their
            ' current enabled state.
            If cellValueType_Ver_Dev Is Nothing Then
                cellValueType_Ver_Dev = ""
                codeDevice = 10
                Dim msgResult As Integer = MsgBox(" Внимание! Тип прибора не удалось определить. Выйти из программы?", MsgBoxStyle.YesNo)
                If (msgResult = vbYes) Then
                    End
                End If
            Else
                codeDevice = dataIO_DB.ConvTypeDeviceTextToDig(cellValueType_Ver_Dev, verDevice)
                УправТеплЗащЗатоплToolStripMenuItem.Enabled = True
                ЗагородныйДомToolStripMenuItem.Enabled = True
                НадежнаяОхранаToolStripMenuItem.Enabled = True
                ОхранаОтПожараToolStripMenuItem.Enabled = True
                ДляДомаИОфисаВариант1ToolStripMenuItem.Enabled = True
                ДляДомаИОфисаВариант2ToolStripMenuItem.Enabled = True
                ДляДомаИОфисаВариант3ToolStripMenuItem.Enabled = True

                ' Everything is enabled first, so each Case below only has to switch off what a
                ' type lacks.
                iconHeatProtectFlooding.Enabled = True
                iconDacha.Enabled = True
                reliableProtection.Enabled = True
                iconGuardFire.Enabled = True
                iconForHomeOffice1.Enabled = True
                iconForHomeOffice2NotMinZone.Enabled = True
                iconForHomeOffice3.Enabled = True

                ' Codes 2, 4 and 8 share a branch with 102, 104 and 108. Case 206 has an empty
                ' body, and since Visual Basic cases do not fall through, type 206 keeps every
                ' item enabled rather than taking 209's branch.
                Select Case codeDevice
                    Case 203
                        ДляДомаИОфисаВариант2ToolStripMenuItem.Enabled = False
                        ОхранаОтПожараToolStripMenuItem.Enabled = False


                        iconGuardFire.Enabled = False

                        iconForHomeOffice2NotMinZone.Enabled = False

                    Case 206
                    Case 209
                        НадежнаяОхранаToolStripMenuItem.Enabled = False
                        ОхранаОтПожараToolStripMenuItem.Enabled = False

                        reliableProtection.Enabled = False
                        iconGuardFire.Enabled = False

                    Case 8, 108
                        НадежнаяОхранаToolStripMenuItem.Enabled = False
                        ОхранаОтПожараToolStripMenuItem.Enabled = False
                        ДляДомаИОфисаВариант3ToolStripMenuItem.Enabled = True

                        iconForHomeOffice2NotMinZone.Enabled = False
                        iconForHomeOffice3.Enabled = False

                    Case 4, 104
                        НадежнаяОхранаToolStripMenuItem.Enabled = False
                        ДляДомаИОфисаВариант3ToolStripMenuItem.Enabled = True
                        iconForHomeOffice2NotMinZone.Enabled = False

                    Case 2, 102
                        ДляДомаИОфисаВариант2ToolStripMenuItem.Enabled = False
                        ДляДомаИОфисаВариант3ToolStripMenuItem.Enabled = False
                        ОхранаОтПожараToolStripMenuItem.Enabled = False

                        iconGuardFire.Enabled = False

                        iconForHomeOffice1.Enabled = False
                        iconForHomeOffice3.Enabled = False
                    ' An unknown code offers to quit; if the user stays, the seven tactic menu
                    ' items are disabled.
                    Case Else
                        Dim msgResult As Integer = MsgBox(" Внимание! Тип прибора не удалось определить. Выйти из программы?", MsgBoxStyle.YesNo)
                        If (msgResult = vbYes) Then
                            End
                        End If
                        УправТеплЗащЗатоплToolStripMenuItem.Enabled = False
                        ЗагородныйДомToolStripMenuItem.Enabled = False
                        ДляДомаИОфисаВариант1ToolStripMenuItem.Enabled = False
                        ДляДомаИОфисаВариант2ToolStripMenuItem.Enabled = False
                        НадежнаяОхранаToolStripMenuItem.Enabled = False
                        ДляДомаИОфисаВариант3ToolStripMenuItem.Enabled = False
                        ОхранаОтПожараToolStripMenuItem.Enabled = False
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on mouse down of either menu item, so the enabled states match the row that is current
    ''' at that moment.
    ''' </summary>
    Private Sub ВыборТактикиToolStripMenuItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ВыборТактикиToolStripMenuItem.MouseDown, ToolStripMenuItem1.MouseDown

        bodySelectConf()


    End Sub



#End Region

End Class
