''' <summary>
''' The panel's jobs from the main window: write the configuration, read it back, set the clock,
''' read keys through the panel, the event journal; with the panel stand-in serving a folder of
''' its own, or with no panel at all.
''' </summary>
Public Class PanelTests

    ''' <summary>A device with phones, partitions, zones, relays, keys, temperatures and zone SMS texts.</summary>
    Private Shared Function SeedFullDevice() As UInteger
        ' The function returns the code of the device Seed.Fresh creates, after the lambda has
        ' filled it.
        Return Seed.Fresh(Sub(data, code)
                              Dim phones = data.GetAllRecTablTelCalls(CStr(code))
                              ' Two phones with different group letters, delivery flags and pult
                              ' settings, so that every phone column in Carried has to survive the
                              ' round trip.
                              data.UpdateTelCallsToDB(CUInt(phones(0, 0)), 1, "+7 911-111-11-11", "79111111111", "SVW-Z--S".ToCharArray(), True, " ", "2")
                              data.UpdateTelCallsToDB(CUInt(phones(1, 0)), 2, "+7 900-000-00-02", "79000000002", "ZZZZZZZS".ToCharArray(), False, " ", "-")
                              data.UpdateTelephForPult(CInt(phones(1, 0)), "79000000002", True)
                              data.UpdateDeviceAdditnlParms(code, True, 3, "12345", 35, "*100#")
                              ' D5 (door time of the access point) 2, D2 1, D3 3, D4 0, D1 1, E2 on, E1 off, no remote relay, DOUBLE on
                              data.UpdateAddParms1Device(code, {"2", "1", "3", "0", "1", "True", "False", "0", "True", "False"})
                              ' Every temperature setting gets a value, so each temperature column
                              ' in Carried is compared.
                              data.UpdateDeviceTemperatures(CInt(code), {True, False, True, True, True}, {3, 5, 30, 0, 0, -10, 40, 22})
                              Dim divisions = data.GetDivisions(CStr(code))
                              Dim zones = data.GetZones1(CStr(code))
                              ' zones 1 (access point) and 2 in partition 1, fire zone 3 in partition 2, technological zone 4 in 3
                              Dim zoneTypes = {1UI, 0UI, 2UI, 3UI}
                              For j = 0 To 3
                                  ' Math.Max(0, j - 1) maps zones to partitions: j = 0 and 1 give
                                  ' partition 0, j = 2 gives 1, j = 3 gives 2.
                                  Dim division = divisions(Math.Max(0, j - 1), 0)
                                  data.UpdateZonesPrt1(CUInt(zones(j, 0)), zoneTypes(j), CUInt(division), "Имя зоны")
                                  ' Nine flags per zone that differ between zones: j = 1 sets
                                  ' positions 1 and 3, j >= 2 sets position 6, and j = 3 sets
                                  ' position 8 as well.
                                  data.SetDefTaktsZone(CInt(zones(j, 0)), {j = 0, j = 1, False, j = 1, False, False, j >= 2, False, j = 3})
                                  ' 1 << j gives SMS values 1, 2, 4 and 8, one per zone, so a
                                  ' mix-up between zones shows.
                                  data.UpdateAddParmsZone(CUInt(zones(j, 0)), "Зона " & (j + 1), CByte(1 << j))
                              Next
                              For n = 0 To 2
                                  data.UpdateDivisToDB(CUInt(divisions(n, 0)), CUInt(n + 1), "Раздел")
                              Next
                              ' PART is set by ordinal: 3, 4 and 8 for partitions 1 to 3.
                              TestDb.Exec("UPDATE Разделы SET PART = CASE ПорядковыйНомер WHEN 1 THEN 3 WHEN 2 THEN 4 WHEN 3 THEN 8 ELSE 0 END WHERE КодПрибора = @p0", code)
                              TestDb.Exec("UPDATE Приборы SET ТипРеле1 = 13, ТипРеле4 = 20 WHERE КодПРИБОРА = @p0", code)
                              data.InsertNewKeys("1, 1, 0, '1A2B3C4D5E6F', '0', 'Иванов', " & zones(1, 0) & ", 0, 0")
                              data.InsertNewKeys("1, 2, 1, 'AABBCCDDEEFF', '0', ' ', " & zones(0, 0) & ", 0, 0")
                              ' Key numbers 1, 2 and 3 over two zones and both types, the last
                              ' with a portal code.
                              data.InsertNewKeys("2, 3, 1, '12345', '2143f5ffff01', ' ', " & zones(0, 0) & ", 0, 0")
                          End Sub)
    End Function

    ''' <summary>What the configuration file carries of a device, as text, to compare two devices.</summary>
    Private Shared Function Carried(ByVal code As Object) As String
        ' Each query turns every row into comma-joined text and uses ordinals, not record codes:
        ' zones point to partitions by ordinal ("-" without one) and keys to zones by ordinal. Two
        ' devices with different codes therefore compare equal when their content matches.
        Dim lists = {
            "SELECT НомерПрибора||','||ТипПрибора||','||РазрВхЗвонков||','||ПовторЗвонков||','||Пароль||','||ИнтервалПередачи||','||USSD||','||ВремОткрДвериТД||','||ЗадерПостОхр||','||" &
            "ЗадерТревНарушШС||','||ЗадерОпрПожЗон||','||РеакШСНаСрабИзв||','||КонтрЦепВншОпов||','||КонтрВнешнРИП||','||ТипРеле1||','||ТипРеле2||','||ТипРеле3||','||ТипРеле4||','||" &
            "Реле1||','||Реле2||','||Реле3||','||Реле4||','||Double||','||ТемперМинЗона1||','||ТемперМаксЗона1||','||ТемперМинЗона2||','||ТемперМаксЗона2||','||ТемперМинЗона3||','||" &
            "ТемперМаксЗона3||','||ТемперТермстаблзатра||','||ПривязкаТермстаблзКЗоне||','||НагревОхлажд||','||ДоступВыборТермостблзр||','||ДоступВыборТермЗона1||','||" &
            "ДоступВыборТермЗона2||','||ДоступВыборТермЗона3 AS v FROM Приборы WHERE КодПРИБОРА = @p0",
            "SELECT ПорядокОбхода||','||НомерТелефона||','||НомерТелефонаЦифры||','||Группа1||Группа2||Группа3||Группа4||Группа5||Группа6||Группа7||Группа8||','||ОбязДоставка||','||" &
            "НаПульт||','||НомерЗоны AS v FROM ТелефоныДозвона WHERE КодПрибора = @p0 ORDER BY ПорядокОбхода",
            "SELECT ПорядковыйНомер||','||ТипРаздела||','||PART AS v FROM Разделы WHERE КодПрибора = @p0 ORDER BY ПорядковыйНомер",
            "SELECT z.ПорядковыйНомер||','||ТипЗоны||','||ifnull(r.ПорядковыйНомер, '-')||','||SMS||','||Т_РазрешЗадерНаВыхВход||Т_ЗадержНаВыход||Т_ТихаяТревога||Т_ТревожКнопка||" &
            "Т_Автовзятие||Т_ШПНС||Т_Круглосуточно||Т_КонтрольСнятогоШС||Т_НеиспрВТС AS v FROM Зоны z LEFT JOIN Разделы r ON r.КодРаздела = z.КодРаздела WHERE z.КодПрибора = @p0 ORDER BY z.ПорядковыйНомер",
            "SELECT НомерКлючаВПриборе||','||ТипКлюча||','||ИД_КЛЮЧА||','||ИД_КЛЮЧА_ПОРТАЛ||','||z.ПорядковыйНомер AS v FROM Ключи k JOIN Зоны z ON z.КодЗоны = k.КодЗоны " &
            "WHERE z.КодПрибора = @p0 ORDER BY НомерКлючаВПриборе"}
        ' Rows of one query are joined by " ; ", and the five queries by line feeds.
        Return String.Join(vbLf, lists.Select(Function(sql) CStr(TestDb.Scalar("SELECT group_concat(v, ' ; ') FROM (" & sql & ")", code))))
    End Function

    <Fact>
    Public Sub ADeviceWrittenToThePanelAndReadBackComesInAsANewDeviceEqualToIt()
        Dim code = SeedFullDevice()
        Using panel As New PanelStandIn()
            Ui.WithProgram(Sub(form)
                               Using d As New Dialogs()
                                   form.ЗаписьПараметровToolStripMenuItem1.PerformClick()
                                   form.КонфигурацияToolStripMenuItem.PerformClick()
                                   ' One success text for the write and one for the read, in that
                                   ' order.
                                   Assert.Equal({"Конфигурация успешно записана в прибор!", "Конфигурация успешно прочитана из прибора!"}, d.Texts.Select(Function(t) t.Trim()))
                               End Using
                               Assert.Equal(2, form.tableAllDevices.Rows.Count)
                               ' The read device is row 1, added after the seeded one, and holds
                               ' the same content.
                               Assert.Equal(Carried(code), Carried(form.tableAllDevices(0, 1).Value))
                           End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TheClockRequestIsTakenByThePanel()
        ' An empty database without a seeded device is enough for the clock.
        TestDb.Create()
        Using panel As New PanelStandIn()
            Ui.WithProgram(Sub(form)
                               Using d As New Dialogs(Function(text) DialogResult.Yes)
                                   form.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.PerformClick()
                                   ' Two texts: the question answered Yes, then the success text.
                                   Assert.Equal(2, d.Texts.Count)
                                   Assert.StartsWith("   Успешно установлено новое значение, часов реального времени прибора.", d.Texts(1))
                               End Using
                           End Sub)
            ' The request file is gone, taken by the Panel.exe process, which logged the clock in
            ' its journal.
            Assert.False(File.Exists(Path.Combine(panel.Folder, "TIME-GSM.TXT")))
            Assert.Contains(";Часы установлены", panel.Journal())
        End Using
    End Sub

    <Fact>
    Public Sub KeysTouchedOnThePanelLandInTheZoneOnceEach()
        Dim zone As UInteger
        Seed.Fresh(Sub(data, code)
                       zone = CUInt(data.GetZones1(CStr(code))(0, 0))
                       ' Zone 1 gets type 0 and partition 0.
                       data.UpdateZonesPrt1(zone, 0, 0, "Имя зоны")
                   End Sub)
        Using panel As New PanelStandIn()
            Ui.WithProgram(Sub(form)
                               Dim notes As New List(Of String)
                               Using d As New Dialogs()
                                   d.OnForm(Of AllaLin.Keys)(Sub(k) k.BeginInvoke(Sub()
                                                                                      Ui.Press(k.newKey)
                                                                                      Ui.Press(k.inputViaDevice)
                                                                                      Ui.Press(k.okEditKey)
                                                                                      k.Close()
                                                                                  End Sub))
                                   ' the keys touch the reader while the program waits, each once the program took the one before
                                   d.OnForm(Of AllaLin.WaitReadKeyOfDeviceCycle)(Sub(w) Threading.Tasks.Task.Run(
                                       Sub()
                                           panel.WaitTaken("START-TM.txt")
                                           ' The same key twice: the second touch must be refused
                                           ' as already entered.
                                           For Each id In {"1A2B3C4D5E6F", "1A2B3C4D5E6F", "AABBCCDDEEFF"}
                                               panel.TouchKey(id)
                                               panel.WaitTaken(AllaLin.PrjConstants.fileTMCode)
                                               ' the program reads the next key in the wait form shown again
                                               Dim until = DateTime.Now.AddSeconds(20)
                                               While Not w.Visible AndAlso DateTime.Now < until
                                                   Threading.Thread.Sleep(50)
                                               End While
                                               ' The wait form's label is read on its UI thread
                                               ' through Invoke, after the key is taken and the
                                               ' form is visible again.
                                               notes.Add(CStr(w.Invoke(Function() w.Label3.Text)).Trim())
                                           Next
                                           w.BeginInvoke(Sub() Ui.Press(w.btnFinish))
                                       End Sub))
                                   Ui.Press(form.btnKeysZone)
                               End Using
                               ' One note per touch: read, duplicate, read.
                               Assert.Equal({"Ключ успешно считан.", "Внимание! Такой ключ уже введён!", "Ключ успешно считан."}, notes)
                               Assert.Equal("1,2,", form.tableZones(6, 0).Value)
                           End Sub)
            ' Only two keys are stored, by number in the device, so the duplicate was not saved.
            Assert.Equal("1A2B3C4D5E6F,AABBCCDDEEFF", TestDb.Scalar("SELECT group_concat(ИД_КЛЮЧА) FROM (SELECT ИД_КЛЮЧА FROM Ключи WHERE КодЗоны = @p0 ORDER BY НомерКлючаВПриборе)", zone))
            Dim journal = panel.Journal()
            ' In the journal the start of reading comes before the first read key, and the last
            ' read key comes before the end of reading.
            Assert.True(journal.IndexOf("Начато чтение ключей") < journal.IndexOf("Ключ считан") AndAlso journal.LastIndexOf("Ключ считан") < journal.IndexOf("Чтение ключей завершено"), journal)
        End Using
    End Sub

    <Fact>
    Public Sub TheJournalListsWhatThePanelDid()
        Seed.Fresh()
        Using panel As New PanelStandIn()
            ' the panel takes a request of its own
            File.Create(Path.Combine(panel.Folder, "TIME-GSM.TXT")).Dispose()
            Dim until = DateTime.Now.AddSeconds(10)
            While Not panel.Journal().Contains("Часы установлены") AndAlso DateTime.Now < until
                Threading.Thread.Sleep(100)
            End While
            Ui.WithProgram(Sub(form)
                               Dim events As New List(Of String)
                               Using d As New Dialogs()
                                   d.OnForm(Of AllaLin.jrnEvents)(Sub(j)
                                                                      ' Column 1 of each journal row holds the event text.
                                                                      events.AddRange(j.lvJournal.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text))
                                                                      Ui.Press(j.btnClose)
                                                                  End Sub)
                                   form.ЖурналСобытийToolStripMenuItem.PerformClick()
                               End Using
                               ' The journal window shows only the clock entry, the single event
                               ' this folder's panel logged.
                               Assert.Equal({"Часы установлены"}, events)
                           End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WithNoPanelTheClockTheKeysAndTheJournalSaySo()
        ' No PanelStandIn here, so ALLALIN_DEVICE_DIR is left unset (a disposed PanelStandIn
        ' clears it) and no panel answers.
        Seed.Fresh(Sub(data, code) data.UpdateZonesPrt1(CUInt(data.GetZones1(CStr(code))(0, 0)), 0, 0, "Имя зоны"))
        Ui.WithProgram(Sub(form)
                           Using d As New Dialogs(Function(text) DialogResult.Yes)
                               form.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.PerformClick()
                               form.ЖурналСобытийToolStripMenuItem.PerformClick()
                               ' Registered after the clock and journal clicks; it acts only on
                               ' the Keys dialog, which is closed without OK.
                               d.OnForm(Of AllaLin.Keys)(Sub(k) k.BeginInvoke(Sub()
                                                                                  Ui.Press(k.newKey)
                                                                                  Ui.Press(k.inputViaDevice)
                                                                                  k.Close()
                                                                              End Sub))
                               Ui.Press(form.btnKeysZone)
                               ' The first text is skipped and texts starting "Внимание! Для
                               ' ввода" are dropped; what is left is one text each for the clock,
                               ' the journal and reading keys via the device, in that order.
                               Assert.Equal({"Не обнаружено подключение прибора MIRAVIO - ДОМ GSM ! Подключите его и попробуйте снова.",
                                             "Внимание! Прибор не подключён! Перед началом работы с прибором, подключите его.",
                                             "Внимание! Прибор не подключён! Перед началом работы с прибором, подключите его."}, d.Texts.Skip(1).Where(Function(t) Not t.StartsWith("Внимание! Для ввода")).Select(Function(t) t.Trim()))
                           End Using
                       End Sub)
    End Sub

    <Fact>
    Public Sub WithNoPanelTheConfigurationIsWrittenToAFileOnDiskAndReadBackFromIt()
        Dim code = SeedFullDevice()
        Dim onDisk = Path.Combine(TestDb.Root, "Load.txt")
        Try
            Ui.WithProgram(Sub(form)
                               ' Continue questions are answered Yes and other boxes OK, and the
                               ' file dialog gets onDisk, so the write goes to that file.
                               Using d As New Dialogs(Function(text) If(text.EndsWith("Продолжить?"), DialogResult.Yes, DialogResult.OK)), f As New FileDialogs(onDisk)
                                   form.ЗаписьПараметровToolStripMenuItem1.PerformClick()
                               End Using
                               Using d As New Dialogs(), f As New FileDialogs(onDisk)
                                   form.КонфигурацияToolStripMenuItem.PerformClick()
                               End Using
                               Assert.Equal(2, form.tableAllDevices.Rows.Count)
                               ' Read back from the file, the new device carries the same content
                               ' as the seeded one.
                               Assert.Equal(Carried(code), Carried(form.tableAllDevices(0, 1).Value))
                           End Sub)
        Finally
            ' The file is deleted even when an assertion fails.
            File.Delete(onDisk)
        End Try
    End Sub

    <Fact>
    Public Sub APanelHoldingNoConfigurationHasNothingToReadAndTheFileDialogIsOffered()
        Seed.Fresh()
        Using panel As New PanelStandIn()
            Ui.WithProgram(Sub(form)
                               Using d As New Dialogs(), f As New FileDialogs(Nothing)
                                   form.КонфигурацияToolStripMenuItem.PerformClick()
                                   ' A panel folder without SAVE.TXT gives one failure text, and
                                   ' no device is added.
                                   Assert.Equal({"Внимание! Сбой у прибора - в директории 'CFG\', должен присутствовать файл 'SAVE.TXT' !"}, d.Texts.Select(Function(t) t.Trim()))
                               End Using
                               Assert.Equal(1, form.tableAllDevices.Rows.Count)
                               ' a configuration the panel returns empty cannot be read: the file dialog is offered too
                               File.WriteAllText(Path.Combine(panel.Folder, "CFG", "Load.txt"), "")
                               File.Create(Path.Combine(panel.Folder, "SET-INF.TXT")).Dispose()
                               panel.WaitTaken("SET-INF.TXT")
                               Using d As New Dialogs(), f As New FileDialogs(Path.Combine(panel.Folder, "CFG", "SAVE.TXT"))
                                   form.КонфигурацияToolStripMenuItem.PerformClick()
                                   ' Two format messages: one for what the panel returned and one
                                   ' for the file chosen in the dialog that was offered after it.
                                   Assert.Equal({"Внимание! Неверный формат входного файла!", "Внимание! Неверный формат входного файла!"}, d.Texts.Select(Function(t) t.Trim()))
                               End Using
                           End Sub)
            ' The panel logged that it had no configuration to give.
            Assert.Contains(";Конфигурация не считана: прибор не сконфигурирован", panel.Journal())
        End Using
    End Sub

    <Fact>
    Public Sub APanelThatDoesNotActEndsTheWaitAfterItsTimeoutAndItsRequestLeftRefusesTheNext()
        TestDb.Create()
        ' serve:=False starts no process, so no request file is ever taken.
        Using panel As New PanelStandIn(serve:=False)
            Ui.WithProgram(Sub(form)
                               Using d As New Dialogs(Function(text) DialogResult.Yes)
                                   Dim started = DateTime.Now
                                   form.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.PerformClick()
                                   ' The first clock request waits out its timeout, between 29 and
                                   ' 40 seconds here.
                                   Assert.InRange((DateTime.Now - started).TotalSeconds, 29, 40)
                                   form.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.PerformClick()
                                   ' The request file left from the first try makes the second try
                                   ' fail at once with this message.
                                   Assert.Equal("Внимание! Сбой у прибора - в корневой директории прибора должен отсутствовать файл TIME-GSM.TXT !", d.Texts.Last().Trim())
                               End Using
                           End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' A configuration file of another version, read from disk into an empty device list: the
    ''' program says what it does not know, keeps the rest and stores it as the first device.
    ''' Two of its later section headers carry blanks around them.
    ''' </summary>
    <Fact>
    Public Sub AFileOfAnotherVersionIsReadWithWarningsIntoTheFirstDevice()
        TestDb.Create()
        ' A unique name in the temp folder; the lines are written in code page 1251.
        Dim onDisk = Path.Combine(Path.GetTempPath(), "SAVE-" & Guid.NewGuid().ToString("N") & ".TXT")
        File.WriteAllLines(onDisk, {"**** Конфигурация GSM модуля ****", "* SVER=3", "* SREV=4", "* HVER=2", "* HREV=1", "PRIBOR=07", "PAROL=00000", "USSD=*",
                                    "T0=+7 911 111-11-11,1S,2x,3 ,4W,5-,6-,7-,8V,1", "FOO=1",
                                    "**** Конфигурация приемно-контрольного прибора **** ", "* SVER=4", "* SREV=4", "* HVER=2", "* HREV=1",
                                    "TYPES=6,7,2,4,4,4", "MODE=0x1", "PART=0x5,0,0,0", "RELAY1=1,0x4", "RELAY2=0,0", "RELAY3=10,0", "RELAY4=14,0", "E2=0x1",
                                    "**** Конфигурация ключей ТМ ****", "TM0=0x1A2B3C4D5E6F0100", "TM1=0x1A2B",
                                    "  **** Конфигурация имен зон ****", "ZN3=Пожар"}, Text.Encoding.GetEncoding(1251))
        Try
            Ui.WithProgram(Sub(form)
                               Assert.False(form.tsbWriteConf.Enabled)
                               ' what a device read or written before left in memory is not taken for a line the file lacks
                               AllaLin.PrjConstants.configDateDevice.sectionGSM.POVTOR = 3
                               Using d As New Dialogs(), f As New FileDialogs(onDisk)
                                   form.КонфигурацияToolStripMenuItem.PerformClick()
                                   ' Five texts: the unknown FOO, the short key TM1, the version
                                   ' mismatch and the success text are checked; the first is not.
                                   Assert.Equal(5, d.Texts.Count)
                                   Assert.Contains("Параметр FOO секции GSM, не является зарегистрированным", d.Texts(1))
                                   Assert.Contains("Длина значения параметра Ключ НЕ равна", d.Texts(2))
                                   Assert.StartsWith("Версия конфигурации прибора (GSM модуль: ПО 3.4, плата 2.1; ПК: ПО 4.4, плата 2.1) не соответствует", d.Texts(3))
                                   Assert.Equal("Конфигурация успешно прочитана из файла!", d.Texts(4).Trim())
                               End Using
                               ' Write is on now that there is a device.
                               Assert.True(form.tsbWriteConf.Enabled)
                               ' number 7, E2 (КонтрЦепВншОпов) from hex, relay 1 on zone 3; groups S, W; TYPES 6 and 7 as 0 and 4
                               Dim lines = Carried(form.tableAllDevices(0, 0).Value).Split(CChar(vbLf))
                               ' From the file: number 7, RELAY1 to RELAY4 give types 1, 0, 10 and
                               ' 14 with Реле1 4 from "0x4", and E2=0x1 gives КонтрЦепВншОпов -1.
                               Assert.StartsWith("7,206,0,0,00000,0,*,0,0,0,0,0,-1,0,1,0,10,14,4,0,0,0,", lines(0))
                               ' Group 1 gets S and group 4 gets W; "x", " " and "V" come out as
                               ' "-". Phone 2, absent from the file, keeps "-".
                               Assert.StartsWith("1,+7 911 111-11-11,79111111111,S--W----,-1,0,0 ; 2,-,-,--------,0,0,0 ;", lines(1))
                               ' PART=0x5 gives partition 1 the value 5.
                               Assert.Equal("1,0,5 ; 2,4,0 ; 3,4,0 ; 4,4,0", lines(2))
                               ' Six zones, one per TYPES value: 6 and 7 become 0 and 4, zone 3 is
                               ' type 2 and gets "Пожар" from ZN3, and MODE=0x1 sets zone 1's
                               ' first flag to -1.
                               Assert.Equal("1,0,1,,-100000000 ; 2,4,-,,000000000 ; 3,2,1,Пожар,000000000 ; 4,4,-,,000000000 ; 5,4,-,,000000000 ; 6,4,-,,000000000", lines(3))
                               ' TM0 gives key 1A2B3C4D5E6F, type 0, on zone 1; TM1 was refused,
                               ' so no second key.
                               Assert.Equal("1,0,1A2B3C4D5E6F,0,1", lines(4))
                           End Sub)
        Finally
            File.Delete(onDisk)
        End Try
    End Sub
End Class

''' <summary>
''' The panel stand-in (stubs/Panel) on a folder of its own, which the program takes for the
''' panel's drive (ALLALIN_DEVICE_DIR); serving it unless told not to.
''' </summary>
Friend Class PanelStandIn
    Implements IDisposable
    ''' <summary>
    ''' Each instance has its own folder under the temp path.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "panel-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Found relative to TestDb.Root.
    ''' </summary>
    Private ReadOnly exe As String = Path.GetFullPath(Path.Combine(TestDb.Root, "..", "stubs", "Panel", "bin", "Release", "net48", "Panel.exe"))
    Private ReadOnly serving As Process

    Public Sub New(Optional ByVal serve As Boolean = True)
        Directory.CreateDirectory(Folder)
        ' The variable is set before any start, so the program finds this folder even when nothing
        ' serves it.
        Environment.SetEnvironmentVariable("ALLALIN_DEVICE_DIR", Folder)
        If Not serve Then Return
        ' Panel.exe runs under mono with the folder as its argument.
        serving = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" ""{Folder}""") With {.UseShellExecute = False})
        Dim until = DateTime.Now.AddSeconds(20)
        ' The CFG subfolder appearing shows the process is ready; the wait is bounded by 20
        ' seconds.
        While Not Directory.Exists(Path.Combine(Folder, "CFG")) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>A key touches the panel's reader.</summary>
    Public Sub TouchKey(ByVal id As String)
        ' Panel.exe is run a second time with "key" and the id; waiting for it to exit makes the
        ' key present before the caller goes on.
        Using touch = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" ""{Folder}"" key {id}") With {.UseShellExecute = False})
            touch.WaitForExit()
        End Using
    End Sub

    ''' <summary>Waits until the request or key-code file name in the folder is gone (taken).</summary>
    Public Sub WaitTaken(ByVal name As String)
        Dim until = DateTime.Now.AddSeconds(20)
        ' Returns after 20 seconds even if the file is still there; callers learn of it from the
        ' checks that follow.
        While File.Exists(Path.Combine(Folder, name)) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Public Function Journal() As String
        Dim file = Path.Combine(Folder, "JOURNAL.TXT")
        ' Read in code page 1251; "" while the panel has written no journal.
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file, Text.Encoding.GetEncoding(1251)), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Cleared first, so tests run later without a panel see no folder.
        Environment.SetEnvironmentVariable("ALLALIN_DEVICE_DIR", Nothing)
        If serving IsNot Nothing Then
            ' The process is stopped and waited for before the folder, which it works in, is
            ' deleted with its contents.
            serving.Kill()
            serving.WaitForExit()
            serving.Dispose()
        End If
        Directory.Delete(Folder, True)
    End Sub
End Class
