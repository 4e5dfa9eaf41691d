' Loads a device configuration saved as a Windows-1251 text file into the shared configDateDevice
' structure, then registers the result as a device in the form's table. ReadFileConfDevToDB drives
' the flow. It finds the file and skips lines up to the first section header. It then resets the
' structure through CreateStructConfigDateDevice and hands each label/value pair to the parser for
' the current section. After parsing it checks version and revision numbers, works out the onPult
' slots and the device subtype, saves to the database, and adds a table row, enabling the toolbar
' on the first load. MinNumBitInMaska is a separate bit-scan helper.
Option Strict Off

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the parameter is ByRef, the caller's variable is replaced by a fresh instance, and
    ''' its arrays are sized so the section parsers can index them directly.
    ''' </summary>
    Private Sub CreateStructConfigDateDevice(ByRef refStructConfDate As configDataType)
        'Инициализация полей массивов структуры общего конфига
        Dim i As Integer
        ' все поля, не только массивы, - в начальное состояние: строки, которых нет в файле, не берут
        ' значений предыдущего прибора
        refStructConfDate = New configDataType
        ReDim refStructConfDate.sectionGSM.TEL(9, 9)
        For i = 0 To 9
            ' Each TEL row starts as "*" in column 0 and "-" in columns 1 to 8; column 9 is left
            ' unset.
            refStructConfDate.sectionGSM.TEL(i, 0) = "*"
            For j As Integer = 1 To 8
                refStructConfDate.sectionGSM.TEL(i, j) = "-"
            Next
        Next
        ReDim refStructConfDate.sectionGSM.z0_9(9)
        ReDim refStructConfDate.sectionPK.TYPES(5)
        ReDim refStructConfDate.sectionPK.MODE(8)
        ReDim refStructConfDate.sectionPK.PART(3)
        ReDim refStructConfDate.sectionPK.RELAY(3, 1)
        ' ReDim to -1 gives a zero-length array rather than Nothing, so the key and zone-name
        ' arrays report Length 0 until filled.
        ReDim refStructConfDate.sectionKey(-1)
        ReDim refStructConfDate.sectionConfNameZone(-1)
    End Sub

    ''' <summary>
    ''' Returns False if the dialog is cancelled, no section header is found, an IOException occurs,
    ''' or numOrderTypeDevice was 0 on entry with a non-empty path. Otherwise it returns the
    ''' version/revision check result; with onlyCheckVerRev it stops right after that check.
    ''' </summary>
    Private Function ReadFileConfDevToDB(ByVal pathToDisc As String,
                                         ByVal onlyCheckVerRev As Boolean,
                                         ByVal readFromDevice As Integer) _
                                     As Boolean
        ' Selects the set of expected version numbers and the subtype rules below; it starts at 2
        ' and is also passed to the PK line parser.
        Dim nTypeDev As Integer = 2
        Dim nRow As Integer = 0
        Dim countRowKEY As Integer = 0
        Dim countRowHUMAN As Integer = 0

        Dim errorDiag As String
        Dim s As String = ""
        Dim curLine As String
        Dim isGoodVerRevCfgInFile As Boolean = True

        Dim nLastTable As Integer
        Dim fileReader As StreamReader
        Dim currentSection As String
        Dim ex As IOException
        Dim labelStr As String
        Dim countRowGSM As Integer = 0
        Dim countRowPK As Integer = 0
        Dim j As Integer
        ' Keeps numOrderTypeDevice as it was on entry; the final step treats 0 as an unknown
        ' device type.
        nLastTable = numOrderTypeDevice
        OpenFileDialog1.InitialDirectory = pathToDisc
        OpenFileDialog1.FileName = "CFG\SAVE.TXT"
        ' For types 7 to 9 with readFromDevice = 0, the path is built from pathToDisc without
        ' asking. Otherwise the user picks the file, starting in pathToDisc with CFG\SAVE.TXT
        ' proposed.
        If (numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9) And _
           readFromDevice = 0 Then
            OpenFileDialog1.FileName = pathToDisc & "CFG\SAVE.TXT"
        Else
            If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Function
            End If
        End If

        Try 'Чтение файла начинается с первой строки
            ' Code page 1251 is needed so the Cyrillic header lines compare equal to the literals
            ' below.
            fileReader = New StreamReader(OpenFileDialog1.FileName, Encoding.GetEncoding(1251))
            currentSection = ""
            Using sr As StreamReader = fileReader
                curLine = ""
                ' Lines before the first GSM, PK or key header are skipped; the zone-name header
                ' cannot start a file. Reaching the end first returns False before the structure
                ' is reset, so the previous device data stays.
                Do
                    curLine = sr.ReadLine()
                    nRow += 1
                    If curLine Is Nothing Then
                        MsgBox(" Внимание! Неверный формат входного файла!",
                               MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                    If (Trim(curLine) = "**** Конфигурация GSM модуля ****") Or
                        (Trim(curLine) = "**** Конфигурация приемно-контрольного прибора ****") Or
                        (Trim(curLine) = "**** Конфигурация ключей ТМ ****") Then
                        currentSection = Trim(curLine)
                        Exit Do
                    End If
                Loop
                'устанавливаем все поля и массивы структур приборов в начальное состояние,
                'чтобы не осталось данных предыдущих приборов
                CreateStructConfigDateDevice(configDateDevice)
                While Not curLine Is Nothing
                    ' Each pass reads one line. A listed header switches the section; any other
                    ' line is split into label and value and stored by that section's parser.
                    Select Case currentSection
                        Case "**** Конфигурация GSM модуля ****"
                            curLine = sr.ReadLine()
                            ' For strings, VB treats an empty string as equal to Nothing, so a
                            ' blank line ends parsing just as the end of file does, and later
                            ' lines are ignored.
                            If curLine = Nothing Then
                                Exit While
                            End If
                            If (Trim(curLine) = "**** Конфигурация приемно-контрольного прибора ****") Or
                                (Trim(curLine) = "**** Конфигурация ключей ТМ ****") Then
                                currentSection = Trim(curLine)
                            Else
                                nRow += 1
                                countRowGSM += 1
                                labelStr = ""
                                s = ""
                                'нарезаем строку на подстроки: подпись и значение
                                ParseReadLine(Trim(curLine), labelStr, s)
                                If (SaveReadParGSMInArr(labelStr, s) <> 0) Then
                                End If
                            End If
                        Case "**** Конфигурация приемно-контрольного прибора ****"
                            curLine = sr.ReadLine()
                            If curLine = Nothing Then
                                Exit While
                            End If
                            If (Trim(curLine) = "**** Конфигурация ключей ТМ ****") Or
                                (Trim(curLine) = "**** Конфигурация GSM модуля ****") Then
                                currentSection = Trim(curLine)
                            Else
                                nRow += 1
                                countRowPK += 1
                                labelStr = ""
                                s = ""
                                'нарезаем строку на подстроки: подпись и значение
                                ParseReadLine(Trim(curLine), labelStr, s)
                                SaveReadParPKInArr(labelStr, s, nTypeDev)
                            End If
                        Case "**** Конфигурация ключей ТМ ****"
                            curLine = sr.ReadLine()
                            If curLine = Nothing Then
                                Exit While
                            End If
                            If (Trim(curLine) = "**** Конфигурация приемно-контрольного прибора ****") Or
                                (Trim(curLine) = "**** Конфигурация GSM модуля ****") Or
                                (Trim(curLine) = "**** Конфигурация имен зон ****") Then
                                currentSection = Trim(curLine)
                            Else
                                nRow += 1
                                countRowKEY += 1
                                labelStr = ""
                                s = ""
                                'нарезаем строку на подстроки: подпись и значение
                                ParseReadLine(Trim(curLine), labelStr, s)
                                ' countRowKEY - 1 is the zero-based index of the key line, counted
                                ' across all key sections, so the first key line goes to index 0.
                                SaveReadParKeyInArr(labelStr, s, countRowKEY - 1)
                            End If
                        Case "**** Конфигурация имен зон ****"
                            curLine = sr.ReadLine()
                            If curLine = Nothing Then
                                Exit While
                            End If
                            If (Trim(curLine) = "**** Конфигурация приемно-контрольного прибора ****") Or
                                (Trim(curLine) = "**** Конфигурация GSM модуля ****") Or
                                (Trim(curLine) = "**** Конфигурация ключей ТМ ****") Then
                                currentSection = Trim(curLine)
                            Else
                                nRow += 1
                                countRowHUMAN += 1
                                labelStr = ""
                                s = ""
                                'нарезаем строку на подстроки: подпись и значение
                                ParseReadLine(Trim(curLine), labelStr, s)
                                SaveReadParSMSInArr(labelStr, s)
                            End If
                    End Select
                End While
            End Using
        Catch ex
            ' Only IOException is caught; configDateDevice may already be partly filled when False
            ' is returned.
            MsgBox(ex.ToString)
            Return False
        End Try
        'Проверка версии и ревизии конфигурации прибора
        Dim massLen As Byte() = New Byte(7) {}
        ' massLen holds eight expected numbers in order: GSM software version and revision, GSM
        ' hardware version and revision, then the same four for the PK. checkVERAndREVConfig
        ' returns non-empty text on a mismatch.
        Select Case nTypeDev
            Case 0 'Верcет-Дом GSM
                massLen(0) = 2
                massLen(1) = 8
                massLen(2) = 1
                massLen(3) = 2
                massLen(4) = 2
                massLen(5) = 6
                massLen(6) = 1
                massLen(7) = 1
            Case 1 'Верcет-ПКnC_GSM
                massLen(0) = gsmSoftVER
                massLen(1) = gsmSoftREV
                massLen(2) = gsmHardVER
                massLen(3) = gsmHardREV
                massLen(4) = pkSoftVER
                massLen(5) = pkSoftREV
                massLen(6) = pkHardVER
                massLen(7) = pkHardREV
            Case 2 'Верcет-ПКnA_GSM
                massLen(0) = gsmSoftVER369BM
                massLen(1) = gsmSoftREV369BM
                massLen(2) = gsmHardVER369BM
                massLen(3) = gsmHardREV369BM
                massLen(4) = pkSoftVER369BM
                massLen(5) = pkSoftREV369BM
                massLen(6) = pkHardVER369BM
                massLen(7) = pkHardREV369BM
        End Select
        'поверяем версию и ревизию конфигурации
        errorDiag = checkVERAndREVConfig(massLen)
        'отображаем результат диагностических сообщений в строке состояния, 
        '  только если это есть
        If errorDiag <> "" Then
            isGoodVerRevCfgInFile = False
            MsgBox($"{errorDiag} Смените программу (возможно требуется скачать новую версию с сайта НПП MIRAVIO) или прибор!",
                   MsgBoxStyle.Critical, "")
        End If

        ' Returning here leaves the parsed data in configDateDevice but saves nothing and adds no
        ' table row.
        If onlyCheckVerRev = True Then      'Были вызваны только для проверки версии и ревизии
            Return isGoodVerRevCfgInFile
        End If

        ReDim configDateDevice.sectionGSM.onPult(-1)
        Dim onPult_Temp As Boolean = True
        Dim i As Integer

        ' A TEL row counts when columns 1 to 7 all hold "Z" (column 8 is not checked). Indices are
        ' appended in ascending order, so Z-filled rows 2 and 5 give onPult = {2, 5}; with none,
        ' onPult stays empty.
        For i = 0 To 9      'Определяем номер пульта удаления
            onPult_Temp = True
            For j = 0 To 6
                If configDateDevice.sectionGSM.TEL(i, 1 + j) <> "Z" Then
                    onPult_Temp = False
                End If
            Next
            If onPult_Temp = True Then
                ' ReDim Preserve to the current Length adds one slot, and the next line fills it
                ' with i.
                ReDim Preserve configDateDevice.sectionGSM.onPult(
                configDateDevice.sectionGSM.onPult.Length)
                configDateDevice.sectionGSM.onPult(configDateDevice.sectionGSM.onPult.Length - 1) = i
            End If
        Next

        Dim cod_DevGSM As UInt32 = 0
        ' SUBTYPE is moved into its hundred band before saveConfigToDB, whose result is the device
        ' code used for the table row.
        Select Case nTypeDev
            Case 0  'Miravio-Дом GSM С+
                cod_DevGSM = saveConfigToDB
            Case 1 'Вс-ПК1 GSM C+
                ' Below 100 gets 100 added, e.g. 5 becomes 105.
                If (configDateDevice.sectionPK.headPK.SUBTYPE < 100) Then
                    configDateDevice.sectionPK.headPK.SUBTYPE += 100
                End If
                cod_DevGSM = saveConfigToDB
            Case 2 'Вс-ПК2 GSM C+
                ' The "V_DM_GSM" label forces 206. Otherwise values below 200 keep their last two
                ' digits plus 200, so both 5 and 105 become 205; values of 200 and above are kept.
                If (seekingLabel = "V_DM_GSM") Then
                    configDateDevice.sectionPK.headPK.SUBTYPE = 206
                ElseIf (configDateDevice.sectionPK.headPK.SUBTYPE < 200) Then
                    configDateDevice.sectionPK.headPK.SUBTYPE = (configDateDevice.sectionPK.headPK.SUBTYPE Mod 100) + 200
                End If
                cod_DevGSM = saveConfigToDB
        End Select

        'заполнение таблицы после считывания конфигурации из устройства
        'При загрузке нового файла проверяем, была ли таблица пуста
        Dim isFrsRead As Boolean = False
        ' Checked before the new row is added; an empty table means this is the first load and the
        ' UI must be enabled.
        If tableAllDevices.RowCount = 0 Then
            isFrsRead = True
        End If

        Dim tmpSubtype As Integer = 0
        Dim titleAfterRead As String

        tmpSubtype = configDateDevice.sectionPK.headPK.SUBTYPE
        titleAfterRead = ""
        ' Reverses the band for the display name: 205 gives 5 and 105 gives 5. Exactly 200 falls
        ' into the second branch and gives 100.
        If configDateDevice.sectionPK.headPK.SUBTYPE > 200 Then
            tmpSubtype = configDateDevice.sectionPK.headPK.SUBTYPE - 200
            titleAfterRead = " 3"
        ElseIf configDateDevice.sectionPK.headPK.SUBTYPE > 100 Then
            tmpSubtype = configDateDevice.sectionPK.headPK.SUBTYPE - 100
            titleAfterRead = " 2"
        End If
        ' The name prefix depends on numOrderTypeDevice: 7 to 9 gets a fixed name, 4 to 6 gets
        ' MIRAVIO plus the subtype, and any other value gets ВС-ПК plus the subtype, e.g. "ВС-ПК5
        ' GSM".
        If (numOrderTypeDevice >= 7 And numOrderTypeDevice <= 9) Then
            'для прибора верcет дом С+
            CreateRowForNewDevOrDouble("MIRAVIO - ДОМ GSM", configDateDevice.sectionGSM.PRIBOR, "-",
                                       "Конфигурация прибора загружена из файла.")
        ElseIf (numOrderTypeDevice > 3 And numOrderTypeDevice < 7) Then
            'для пкс
            CreateRowForNewDevOrDouble("MIRAVIO " & Trim(tmpSubtype) & " GSM", configDateDevice.sectionGSM.PRIBOR, "-",
                                       "Конфигурация прибора загружена из файла.")
        Else
            'для вккон
            CreateRowForNewDevOrDouble("ВС-ПК" & tmpSubtype & " GSM",
                                       configDateDevice.sectionGSM.PRIBOR,
                                       "-",
                                       "Конфигурация прибора загружена из файла.")
        End If
        ' The new row is the last one. Column 1 gets the order number the database gives for the
        ' code, and column 0 gets the code itself.
        tableAllDevices.Item(1,
                             tableAllDevices.Rows.Count - 1).Value =
        dataIO_DB.GetNumOrderDevForCodDev(cod_DevGSM)

        tableAllDevices.Item(0, tableAllDevices.RowCount - 1).Value = cod_DevGSM
        ' Moving the current cell to column 3 of the new row also makes it CurrentRow, which the
        ' branch below reads.
        tableAllDevices.CurrentCell = tableAllDevices.Item(3, tableAllDevices.RowCount - 1)

        If isFrsRead Then
            'Сюда мы попадаем если это первая загрузка конфигурации.
            'В таком случае для всех приборов выделяется только первый.
            nTDevSelect = 0
            btnCancelDev.Enabled = False
            btnOkDevice.Enabled = False
            btnChgDevice.Enabled = True
            newDevice.Enabled = True
            btnDelDevice.Enabled = True
            btnExtraDevices.Enabled = True
            ' Selects the device whose code is in row 0; after a first load that is the row just
            ' added.
            updateAfterSelDevice(True, tableAllDevices.Item(0, 0).Value)
            tableAllDevices.ReadOnly = True

            EnabledOtherTableBtn(tablDevice, True)
            ЗаписьПараметровToolStripMenuItem1.Enabled = True
            tsbWriteConf.Enabled = True
            ВыборТактикиToolStripMenuItem.Enabled = True
            ReSizeTable(True)
            ToolStripMenuItem1.Enabled = True
            ToolStripButton5.Enabled = True
            КонтрольТемпературыToolStripMenuItem1.Enabled = True
            btnDelAllDevice.Enabled = True
        Else
            Dim Row2DView As Integer
            ' CurrentRow is the row added above, so this is cod_DevGSM of the new device.
            Row2DView = tableAllDevices.Item(0, tableAllDevices.CurrentRow.Index).Value
            updateAfterSelDevice(False, Row2DView)

        End If
        ' An empty path reports a file load. A non-empty path reports a device read, unless the
        ' type was 0 on entry; in that case False is returned even though the row and database
        ' save already happened.
        If Trim(pathToDisc) = "" Then
            MsgBox(" Конфигурация успешно прочитана из файла! ", MsgBoxStyle.OkOnly, "")
        Else
            If nLastTable = 0 Then
                MsgBox(" Неизвестный тип прибора! ", MsgBoxStyle.OkOnly, "")
                Return False
            End If
            MsgBox(" Конфигурация успешно прочитана из прибора! ", MsgBoxStyle.OkOnly, "")
        End If
        ReSizeTable(True)
        isPressNew = False
        Return isGoodVerRevCfgInFile
    End Function

    ''' <summary>
    ''' Scans upward from bit 0 and returns the index of the lowest set bit, so &amp;H28 (binary
    ''' 101000) gives 3, and a mask of 0 gives 255. The If relies on Option Strict Off to treat a
    ''' non-zero And result as True.
    ''' </summary>
    Private Function MinNumBitInMaska(ByVal maska As UInt32) As Byte
        Dim i As Byte
        For i = 0 To 31
            If maska And (1 << (i)) Then
                Return i
            End If
        Next
        Return 255
    End Function

End Class
