Imports AllaLin

''' <summary>The partition and zone panels of the main window: change, cancel, free, extra parameters.</summary>
Public Class PartitionZoneTests
    Private Shared divs(,) As String, zones(,) As String

    ' A device made by the program's data layer; setup adds what a test needs through it.
    Private Shared Sub NewDevice(Optional ByVal setup As Action(Of workWithDB) = Nothing)
        ' Both arrays are read before setup runs, so setup lambdas can already pass divs(0, 0) or
        ' zones(1, 0) to the data layer.
        Seed.Fresh(Sub(data, code)
                       ' GetDivisions and GetZones1 get the callback's code as a string, so CStr
                       ' is needed here.
                       divs = data.GetDivisions(CStr(code))
                       zones = data.GetZones1(CStr(code))
                       If setup IsNot Nothing Then setup(data)
                   End Sub)
    End Sub

    Private Shared Function Db(ByVal sql As String, ParamArray values() As Object) As String
        Return CStr(TestDb.Scalar(sql, values))
    End Function

    Private Shared Function Zone(ByVal row As Integer, ByVal column As String) As String
        ' The column text is pasted into the SQL, so callers can pass an expression. For example,
        ' "ТипЗоны || ' ' || КодРаздела || ' ' || SMS" returns "4 0 " for an unused zone with no
        ' SMS.
        Return Db("SELECT " & column & " FROM Зоны WHERE КодЗоны = @p0", zones(row, 0))
    End Function

    Private Shared Sub SelectRow(ByVal grid As DataGridView, ByVal row As Integer)
        ' Selects the row by making its column-1 cell current. Edit, the change buttons and
        ' btnExtraZone then act on that current row.
        grid.CurrentCell = grid(1, row)
        Ui.Pump()
    End Sub

    ' The user chooses or types a value in a cell of the edited row; the grid commits it when the
    ' focus leaves the cell.
    Private Shared Sub Edit(ByVal grid As DataGridView, ByVal col As Integer, ByVal value As String)
        ' Moves only the column; the row stays the one chosen by SelectRow. The row must already
        ' be in edit mode after a change button was pressed, or after an OK that was refused.
        grid.CurrentCell = grid(col, grid.CurrentRow.Index)
        ' Asserting BeginEdit makes a read-only cell fail the test at this step, instead of the
        ' value silently not being typed.
        If Not grid.IsCurrentCellInEditMode Then Assert.True(grid.BeginEdit(True))
        grid.EditingControl.Text = value
        grid.EndEdit()
        ' Comparing after EndEdit makes any value the grid does not commit show up here as a
        ' failure.
        Assert.Equal(value, grid.CurrentCell.Value)
    End Sub

    ''' <summary>
    ''' Selects the zone row, presses its change button, then edits only the arguments that are not
    ''' Nothing: column 2 is the type, 5 the partition number, 7 the SMS. It presses neither OK nor
    ''' cancel; the caller picks which.
    ''' </summary>
    Private Shared Sub EditZone(ByVal form As mainFormVS, ByVal row As Integer, ByVal type As String, ByVal division As String, ByVal sms As String)
        SelectRow(form.tableZones, row)
        Ui.Press(form.btnNewChgZone)
        If type IsNot Nothing Then Edit(form.tableZones, 2, type)
        If division IsNot Nothing Then Edit(form.tableZones, 5, division)
        If sms IsNot Nothing Then Edit(form.tableZones, 7, sms)
    End Sub

    Private Shared Sub AssertPanelsBack(ByVal form As mainFormVS)
        ' The state after any OK or cancel. And and Or here do not short-circuit, so every
        ' property is read even when an earlier one already fails.
        Assert.True(form.SplitVtlDevice.Panel1.Enabled And form.SplitVtlDevice.Panel2.Enabled And form.SplitVtlDivisionZones.Panel1.Enabled And form.SplitVtlDivisionZones.Panel2.Enabled)
        Assert.True(form.КонфигурацияToolStripMenuItem.Enabled And form.ВыборТактикиToolStripMenuItem.Enabled)
        Assert.True(form.tableDivisions.ReadOnly And form.tableZones.ReadOnly)
        Assert.True(form.btnNewChgDivsn.Enabled And form.btnNewChgZone.Enabled)
        ' None of the four OK or cancel buttons may stay enabled once editing ends.
        Assert.False(form.btnOkDivsn.Enabled Or form.btnCancelDivsn.Enabled Or form.btnOkZone.Enabled Or form.btnCancelZone.Enabled)
    End Sub

    <Fact>
    Public Sub APartitionRenamedAndRetypedShowsAfterARestart()
        ' Partition 0 is seeded with type 1, which limits the type list its row offers, as checked
        ' at the end.
        NewDevice(Sub(data) data.UpdateDivisToDB(CUInt(divs(0, 0)), 1, "Дверь"))
        Ui.WithProgram(Sub(form)
                           SelectRow(form.tableDivisions, 1)
                           Ui.Press(form.btnNewChgDivsn)
                           ' While a partition row is being edited, the configuration menu and the
                           ' zone panel are locked.
                           Assert.False(form.КонфигурацияToolStripMenuItem.Enabled Or form.SplitVtlDivisionZones.Panel2.Enabled)
                           Edit(form.tableDivisions, 2, "Пожарный")
                           Edit(form.tableDivisions, 3, "Склад")
                           Ui.Press(form.btnOkDivsn)
                           AssertPanelsBack(form)
                           ' After OK the name cell of the saved row is read-only again.
                           Assert.True(form.tableDivisions(3, 1).ReadOnly)
                           ' Reassigning form means every later check reads a freshly started
                           ' program, so the values must come from the database, not from the old
                           ' grid.
                           form = Ui.Restart()
                           Assert.Equal("Пожарный", form.tableDivisions(2, 1).Value)
                           Assert.Equal("Склад", form.tableDivisions(3, 1).Value)
                           ' Partition 0, seeded with type 1, offers just one type in its combo.
                           Assert.Equal({"Охранный - Точка доступа"}, CType(form.tableDivisions(2, 0), DataGridViewComboBoxCell).Items.Cast(Of String)())
                       End Sub)
        ' Runs after WithProgram has returned. "Пожарный" is stored as type 2.
        Assert.Equal("2", Db("SELECT ТипРаздела FROM Разделы WHERE КодРаздела = @p0", divs(1, 0)))
    End Sub

    <Fact>
    Public Sub FreeingAPartitionDetachesItsZonesAndMarksItUnused()
        NewDevice(Sub(data)
                      data.UpdateDivisToDB(CUInt(divs(0, 0)), 0, "Дом")
                      data.UpdateZonesPrt1(CUInt(zones(0, 0)), 0, CUInt(divs(0, 0)), "Вход")
                  End Sub)
        Ui.WithProgram(Sub(form)
                           ' Column 5 shows the partition number, here "1" for divs(0, 0), not its
                           ' code.
                           Assert.Equal("1", form.tableZones(5, 0).Value)
                           SelectRow(form.tableDivisions, 0)
                           ' Dialogs answers every message box with Cancel and records its text. A
                           ' cancelled confirmation must leave the name in place.
                           Using d As New Dialogs(Function(text) DialogResult.Cancel)
                               Ui.Press(form.btnDelDivsn)
                               Assert.Contains("Продолжить удаление раздела?", d.Texts.Single())
                           End Using
                           Assert.Equal("Дом", form.tableDivisions(3, 0).Value)
                           ' Answering OK this time lets the release go through.
                           Using New Dialogs(Function(text) DialogResult.OK)
                               Ui.Press(form.btnDelDivsn)
                           End Using
                           Assert.Equal("Неиспользуемый", form.tableDivisions(2, 0).Value)
                           ' The zone's partition cell falls back to "-" at once, without a
                           ' restart.
                           Assert.Equal("-", form.tableZones(5, 0).Value)
                           form = Ui.Restart()
                           Assert.Equal("Неиспользуемый", form.tableDivisions(2, 0).Value)
                           Assert.Equal("-", form.tableZones(5, 0).Value)
                       End Sub)
        ' The zone keeps code 0 as "no partition", and the freed partition's name is stored as a
        ' single space.
        Assert.Equal("0", Zone(0, "КодРаздела"))
        Assert.Equal(" ", Db("SELECT Наименование FROM Разделы WHERE КодРаздела = @p0", divs(0, 0)))
    End Sub

    <Fact>
    Public Sub AZoneMovedIntoAPartitionWithANewTypeAndSmsShowsAfterARestart()
        NewDevice(Sub(data)
                      data.UpdateDivisToDB(CUInt(divs(0, 0)), 0, "Дом")
                      ' Zone 1 is seeded with type 1 and no partition, so its combo later offers a
                      ' single type.
                      data.UpdateZonesPrt1(CUInt(zones(1, 0)), 1, 0, "Дверь")
                  End Sub)
        Ui.WithProgram(Sub(form)
                           ' Row 2 is zone 2, with no partition before the edit. It is moved into
                           ' partition number "1", which is divs(0, 0).
                           EditZone(form, 2, "Охранная", "1", "Окно")
                           Ui.Press(form.btnOkZone)
                           AssertPanelsBack(form)
                           form = Ui.Restart()
                           Assert.Equal({"Охранная", "1", "Окно"}, {form.tableZones(2, 2).Value, form.tableZones(5, 2).Value, form.tableZones(7, 2).Value})
                           Assert.Equal({"Охранная - Точка доступа"}, CType(form.tableZones(2, 1), DataGridViewComboBoxCell).Items.Cast(Of String)())
                       End Sub)
        ' With zone 2 as the only member, partition 0's PART reads 4. The next test shows zones 0
        ' and 1 giving 3, so zone 0 adds 1 and zone 1 adds 2.
        Assert.Equal("4", Db("SELECT PART FROM Разделы WHERE КодРаздела = @p0", divs(0, 0)))
    End Sub

    <Fact>
    Public Sub ATypeChangeDropsKeysTacticsAndRelayLinksAndMovesThePartitionBit()
        NewDevice(Sub(data)
                      data.UpdateDivisToDB(CUInt(divs(0, 0)), 0, "Дом")
                      data.UpdateDivisToDB(CUInt(divs(1, 0)), 2, "Котельная")
                      data.UpdateZonesPrt1(CUInt(zones(0, 0)), 0, CUInt(divs(0, 0)), "Вход")
                      data.UpdateZonesPrt1(CUInt(zones(1, 0)), 0, CUInt(divs(0, 0)), "Окно")
                      ' Zone 0 gets a set tactic flag, extra parameters with SMS "Дверь", and a
                      ' key. The type change must drop the flag and the key but keep the SMS.
                      data.SetDefTaktsZone(CInt(zones(0, 0)), {False, False, False, False, True, False, False, False, False})
                      data.UpdateAddParmsZone(CUInt(zones(0, 0)), "Дверь", 3)
                      data.InsertNewKeys("1, 1, 0, '0123456789AB', '0', 'Иванов', " & zones(0, 0) & ", 0, 0")
                      ' Written straight to the table with no WHERE, so every device row gets
                      ' these relay settings.
                      TestDb.Exec("UPDATE Приборы SET ТипРеле2 = 13, Double = 1")
                      ' PART 3 marks zones 0 and 1 as members of partition 0, matching the two
                      ' UpdateZonesPrt1 calls above.
                      TestDb.Exec("UPDATE Разделы SET PART = 3 WHERE КодРаздела = @p0", divs(0, 0))
                  End Sub)
        Ui.WithProgram(Sub(form)
                           ' Column 6 lists the zone's keys; "1," is the one key inserted above,
                           ' and it becomes "-" once the key is gone.
                           Assert.Equal("1,", form.tableZones(6, 0).Value)
                           EditZone(form, 0, "Пожарная", "2", Nothing)
                           Ui.Press(form.btnOkZone)
                           ' Partition "2" is divs(1, 0). The SMS column keeps "Дверь", which the
                           ' database check below confirms.
                           Assert.Equal({"Пожарная", "2", "-", "Дверь"}, {form.tableZones(2, 0).Value, form.tableZones(5, 0).Value, form.tableZones(6, 0).Value, form.tableZones(7, 0).Value})
                           ' only the type: the zone stays in its partition
                           EditZone(form, 1, "Пожарная", Nothing, Nothing)
                           Ui.Press(form.btnOkZone)
                       End Sub)
        ' The zone's only key was removed, so the table is empty.
        Assert.Equal("0", Db("SELECT COUNT(*) FROM Ключи"))
        Assert.Equal("False", Zone(0, "Т_Автовзятие"))
        Assert.Equal("Дверь", Zone(0, "SMS"))
        ' Zone 0 leaves partition 0 (3 becomes 2) and joins partition 1 (which becomes 1).
        Assert.Equal("2 1", Db("SELECT PART || ' ' || (SELECT PART FROM Разделы WHERE КодРаздела = @p1) FROM Разделы WHERE КодРаздела = @p0", divs(0, 0), divs(1, 0)))
        Assert.Equal(divs(0, 0), Zone(1, "КодРаздела"))
        ' Every relay field and Double read 0, including ТипРеле2 = 13 and Double = 1 from setup.
        Assert.Equal("0 0 0 0", Db("SELECT Реле1 || ' ' || Реле2 || ' ' || ТипРеле2 || ' ' || Double FROM Приборы"))
    End Sub

    <Fact>
    Public Sub CancelledEditsChangeNothing()
        NewDevice(Sub(data) data.UpdateDivisToDB(CUInt(divs(0, 0)), 0, "Дом"))
        Ui.WithProgram(Sub(form)
                           SelectRow(form.tableDivisions, 0)
                           Ui.Press(form.btnNewChgDivsn)
                           ' Both cells are changed before cancel, so the check covers type and
                           ' name together.
                           Edit(form.tableDivisions, 2, "Технологический")
                           Edit(form.tableDivisions, 3, "Гараж")
                           Ui.Press(form.btnCancelDivsn)
                           ' "Охранный" is how the grid shows the type 0 seeded above.
                           Assert.Equal({"Охранный", "Дом"}, {form.tableDivisions(2, 0).Value, form.tableDivisions(3, 0).Value})
                           EditZone(form, 1, "Охранная", "1", "Окно")
                           Ui.Press(form.btnCancelZone)
                           ' Zone 1 was never seeded, so its row shows the unused type, no
                           ' partition and an empty SMS.
                           Assert.Equal({"Неиспользуемая", "-", ""}, {form.tableZones(2, 1).Value, form.tableZones(5, 1).Value, form.tableZones(7, 1).Value})
                           AssertPanelsBack(form)
                       End Sub)
        Assert.Equal("0 Дом", Db("SELECT ТипРаздела || ' ' || Наименование FROM Разделы WHERE КодРаздела = @p0", divs(0, 0)))
        ' The unused zone is stored with type 4, partition 0 and an empty SMS.
        Assert.Equal("4 0 ", Zone(1, "ТипЗоны || ' ' || КодРаздела || ' ' || SMS"))
    End Sub

    <Fact>
    Public Sub AQuoteOrADifferentRoundTheClockTacticShowsItsMessageAndSavesNothing()
        NewDevice(Sub(data)
                      data.UpdateDivisToDB(CUInt(divs(0, 0)), 0, "Дом")
                      data.UpdateZonesPrt1(CUInt(zones(0, 0)), 0, CUInt(divs(0, 0)), "Вход")
                      data.UpdateAddParmsZoneAlarm(CUInt(zones(0, 0)), {False, False, False, False, False, False, True})
                      ' Zone 0 has the last of its seven alarm flags set and is in partition 0;
                      ' zone 1 has none of them and no partition. Joining zone 1 to that partition
                      ' gives the fourth message.
                      data.UpdateZonesPrt1(CUInt(zones(1, 0)), 0, 0, "Окно")
                  End Sub)
        Ui.WithProgram(Sub(form)
                           ' Only one Dialogs scope covers all four refusals, so d.Texts collects
                           ' them in order.
                           Using d As New Dialogs()
                               SelectRow(form.tableDivisions, 0)
                               Ui.Press(form.btnNewChgDivsn)
                               Edit(form.tableDivisions, 3, "Д'ом")
                               Ui.Press(form.btnOkDivsn)
                               ' A refused OK leaves the row in edit mode, so the button stays
                               ' enabled.
                               Assert.True(form.btnOkDivsn.Enabled)
                               ' Cancel ends the partition edit before the zone edit starts;
                               ' otherwise the zone change button would be used while the
                               ' partition row is still open.
                               Ui.Press(form.btnCancelDivsn)
                               EditZone(form, 1, Nothing, Nothing, "Ок'но")
                               Ui.Press(form.btnOkZone)
                               ' "Окно на втором этаже" is 20 characters, over the limit of 15.
                               ' The row is still in edit mode after the refusal, so Edit works
                               ' without pressing change again.
                               Edit(form.tableZones, 7, "Окно на втором этаже")
                               Ui.Press(form.btnOkZone)
                               Edit(form.tableZones, 7, "Окно")
                               ' SMS is now valid; only the move into partition "1", beside zone
                               ' 0, is refused.
                               Edit(form.tableZones, 5, "1")
                               Ui.Press(form.btnOkZone)
                               Assert.True(form.btnOkZone.Enabled)
                               Assert.Equal({"ВНИМАНИЕ! В тексте поля Наименование присутствует недопустимый символ (') !",
                                             "ВНИМАНИЕ! В тексте поля SMS присутствует недопустимый символ (') !",
                                             "ВНИМАНИЕ! Длина текста поля SMS не может превышать 15 символов !",
                                             "Внимание! В раздел включаются зоны с одинаковым значением тактики 'Круглосуточно' ! "}, d.Texts)
                           End Using
                       End Sub)
        Assert.Equal("Дом", Db("SELECT Наименование FROM Разделы WHERE КодРаздела = @p0", divs(0, 0)))
        ' Zone 1 is still outside any partition with no SMS: none of the four attempts reached the
        ' database.
        Assert.Equal("0 ", Zone(1, "КодРаздела || ' ' || SMS"))
    End Sub

    ' Opens "Дополнительно" of a zone row; act works in the dialog and closes it.
    Private Shared Function Extra(Of T As Form)(ByVal form As mainFormVS, ByVal row As Integer, ByVal act As Action(Of T)) As List(Of String)
        ' The zone row must be selected first, because btnExtraZone opens the dialog for the
        ' current row.
        SelectRow(form.tableZones, row)
        ' Returns the message texts InDialog records while the dialog is open; callers compare
        ' them or add them to a list.
        Return InDialog(Sub() Ui.Press(form.btnExtraZone), act)
    End Function

    Private Shared Sub SeedZoneTypes(ByVal data As workWithDB)
        ' Rows 0, 1 and 2 get types 0, 2 and 3. The tests open the alarm, fire and technological
        ' dialogs on them in that order. None is in a partition.
        data.UpdateZonesPrt1(CUInt(zones(0, 0)), 0, 0, "Вход")
        data.UpdateZonesPrt1(CUInt(zones(1, 0)), 2, 0, "Кухня")
        data.UpdateZonesPrt1(CUInt(zones(2, 0)), 3, 0, "Подвал")
    End Sub

    <Fact>
    Public Sub ExtraParametersOfAZoneOfEachTypeShowAfterARestart()
        NewDevice(AddressOf SeedZoneTypes)
        Ui.WithProgram(Sub(form)
                           ' Turning on chbIsColmnParmtrs in the view settings shows column 4,
                           ' where each zone's extra parameters appear as text.
                           Ui.Settings(form.ВидПрограммыToolStripMenuItem, Function(f) {f.chbIsColmnParmtrs})
                           Assert.True(form.tableZones.Columns(4).Visible)
                           Extra(Of extParamAlarmZon)(form, 0, Sub(f)
                                                                   Ui.Press(f.btnChange)
                                                                   Ui.Press(f.openDoor)
                                                                   Ui.Press(f.autoset)
                                                                   f.valueSMS.Text = "Вор"
                                                                   Ui.Press(f.btnOk)
                                                               End Sub)
                           Extra(Of extParmFireZon)(form, 1, Sub(f)
                                                                 Ui.Press(f.btnChange)
                                                                 Ui.Press(f.chb24hour)
                                                                 Ui.Press(f.tailBigJobPower)
                                                                 f.valueSMS.Text = "Дым"
                                                                 Ui.Press(f.btnOk)
                                                             End Sub)
                           Extra(Of extParmTechnZon)(form, 2, Sub(f)
                                                                  Ui.Press(f.btnChange)
                                                                  Ui.Press(f.chbFailVTS)
                                                                  Ui.Press(f.fixActiv)
                                                                  f.valueSMS.Text = "Вода"
                                                                  Ui.Press(f.btnOk)
                                                              End Sub)
                           ' Each summary lists only the options pressed in the dialog, followed
                           ' by the SMS.
                           Assert.Equal({"Задержка 0 зона открытия, автовзятие. SMS: Вор.", "Круглосуточная, ШС большой мощности. SMS: Дым.", "Неисправность внешнего РИП, фиксация срабатывания. SMS: Вода."},
                                        {form.tableZones(4, 0).Value, form.tableZones(4, 1).Value, form.tableZones(4, 2).Value})
                           form = Ui.Restart()
                           Dim seen As New List(Of Object)
                           ' Options not pressed above, such as pauseOnExit, are read too, so the
                           ' check also shows they stayed off.
                           Extra(Of extParamAlarmZon)(form, 0, Sub(f) seen.AddRange({f.openDoor.Checked, f.pauseOnExit.Checked, f.autoset.Checked, f.licenseDelayInOut.Checked, f.valueSMS.Text}))
                           Extra(Of extParmFireZon)(form, 1, Sub(f) seen.AddRange({f.chb24hour.Checked, f.tailBigJobPower.Checked, f.chbAutoset.Checked, f.valueSMS.Text}))
                           Extra(Of extParmTechnZon)(form, 2, Sub(f) seen.AddRange({f.chbFailVTS.Checked, f.fixActiv.Checked, f.chb24hour.Checked, f.valueSMS.Text}))
                           Assert.Equal(New Object() {True, False, True, False, "Вор", True, True, False, "Дым", True, True, False, "Вода"}, seen.ToArray())
                           ' The SMS entered in a dialog also fills the zone grid's column 7.
                           Assert.Equal({"Вор", "Дым", "Вода"}, {form.tableZones(7, 0).Value, form.tableZones(7, 1).Value, form.tableZones(7, 2).Value})
                       End Sub)
    End Sub

    <Fact>
    Public Sub ExtraParameterDialogsCancelRestoreDefaultsClearAndAQuoteSavesNothing()
        NewDevice(Sub(data)
                      SeedZoneTypes(data)
                      ' The fire zone is seeded with SMS "Дым" and relays 1 and 3 on. The Default
                      ' button must clear them all.
                      data.UpdateAddParmsZoneFire(CUInt(zones(1, 0)), False, True, False, "0")
                      data.UpdateAddParmsZone(CUInt(zones(1, 0)), "Дым", 5)
                      data.UpdateAddParmsZoneTech(CUInt(zones(2, 0)), False, False, True)
                  End Sub)
        Ui.WithProgram(Sub(form)
                           Extra(Of extParamAlarmZon)(form, 0, Sub(f)
                                                                   Ui.Press(f.btnChange)
                                                                   Ui.Press(f.lowAlarm)
                                                                   f.valueSMS.Text = "Вор"
                                                                   ' Cancel brings back the saved values: lowAlarm off
                                                                   ' and an empty SMS.
                                                                   Ui.Press(f.btnCancel)
                                                                   Assert.False(f.lowAlarm.Checked)
                                                                   Assert.Equal("", f.valueSMS.Text)
                                                               End Sub)
                           Extra(Of extParmFireZon)(form, 1, Sub(f)
                                                                 Assert.True(f.chbRele1.Checked And f.chbRele3.Checked And Not f.chbRele2.Checked)
                                                                 Ui.Press(f.btnDefault)
                                                                 Assert.False(f.chb24hour.Checked Or f.chbRele1.Checked Or f.chbRele3.Checked)
                                                                 ' OK saves the cleared defaults, as the database
                                                                 ' checks after the run show.
                                                                 Ui.Press(f.btnOk)
                                                             End Sub)
                           Dim texts = Extra(Of extParmTechnZon)(form, 2, Sub(f)
                                                                              Ui.Press(f.btnDefault)
                                                                              ' Cancel after Default brings back the seeded
                                                                              ' fixActiv, so Default alone saves nothing.
                                                                              Ui.Press(f.btnCancel)
                                                                              Assert.True(f.fixActiv.Checked)
                                                                              Ui.Press(f.btnChange)
                                                                              Ui.Press(f.fixActiv)
                                                                              ' The quote makes OK refuse, so the unchecked
                                                                              ' fixActiv is not stored either.
                                                                              f.valueSMS.Text = "Во'да"
                                                                              Ui.Press(f.btnOk)
                                                                          End Sub)
                           Assert.Equal({"ВНИМАНИЕ! В тексте поля SMS присутствует недопустимый символ (') !"}, texts)
                       End Sub)
        ' The alarm zone's cancelled change left its flag at 0 and its SMS empty.
        Assert.Equal("0 ", Zone(0, "Т_ТихаяТревога || ' ' || SMS"))
        ' Saving the defaults cleared both the round-the-clock flag and the seeded SMS.
        Assert.Equal("0 ", Zone(1, "Т_Круглосуточно || ' ' || SMS"))
        Assert.Equal("0 0", Db("SELECT Реле1 || ' ' || Реле3 FROM Приборы"))
        ' The technological zone reads as it did after setup.
        Assert.Equal("-1 ", Zone(2, "Т_ШПНС || ' ' || SMS"))
    End Sub

    <Fact>
    Public Sub ExtraParameterDialogsWarnOfContradictoryTacticsAndLockWhatTheZoneForbids()
        NewDevice(Sub(data)
                      data.UpdateDivisToDB(CUInt(divs(0, 0)), 1, "Дверь")
                      data.UpdateZonesPrt1(CUInt(zones(0, 0)), 1, CUInt(divs(0, 0)), "Вход")
                      data.UpdateZonesPrt1(CUInt(zones(1, 0)), 0, CUInt(divs(0, 0)), "Холл")
                      ' Zone 0, of type 1 and in partition 0 with zone 1, gets two alarm flags
                      ' set. The dialog reports this combination as contradictory and locks some
                      ' controls.
                      data.UpdateAddParmsZoneAlarm(CUInt(zones(0, 0)), {False, False, True, False, False, True, False})
                      data.UpdateZonesPrt1(CUInt(zones(2, 0)), 2, 0, "Кухня")
                      data.UpdateAddParmsZoneFire(CUInt(zones(2, 0)), True, False, False, "0")
                      ' Written straight to the device row; the fire dialog then disables autoset
                      ' for zone 2.
                      TestDb.Exec("UPDATE Приборы SET ЗадерОпрПожЗон = 1")
                  End Sub)
        Ui.WithProgram(Sub(form)
                           ' The list returned for the alarm dialog also collects the fire
                           ' dialog's message, so both end up in one list.
                           Dim texts = Extra(Of extParamAlarmZon)(form, 0, Sub(f)
                                                                               Ui.Press(f.btnChange)
                                                                               ' The zone's setup keeps alarmButton, the tail
                                                                               ' control and the 24-hour controls disabled, even in
                                                                               ' change mode.
                                                                               Assert.False(f.alarmButton.Enabled Or f.controlTailOff.Enabled Or f.lbChb24hour.Enabled Or f.chb24hour.Enabled Or f.panelForEnabledT24h.Enabled)
                                                                               ' alarmButton stays checked even though it is
                                                                               ' disabled.
                                                                               Assert.True(f.autoset.Enabled And f.alarmButton.Checked And f.autoset.Checked)
                                                                           End Sub)
                           texts.AddRange(Extra(Of extParmFireZon)(form, 2, Sub(f)
                                                                                Ui.Press(f.btnChange)
                                                                                Assert.True(f.chb24hour.Enabled)
                                                                                ' Autoset is both unchecked and locked, along with
                                                                                ' its label.
                                                                                Assert.False(f.chbAutoset.Checked Or f.chbAutoset.Enabled Or f.lbChbAutoset.Enabled)
                                                                            End Sub))
                           ' One message per dialog, alarm first, in the order the dialogs were
                           ' opened.
                           Assert.Equal(2, texts.Count)
                           Assert.Contains("(для охранной зоны) противоречива!", texts(0))
                           Assert.Contains("(для пожарной зоны) противоречива!", texts(1))
                       End Sub)
    End Sub

    <Fact>
    Public Sub AZoneWithAControlKeyMarksTheZonesOfItsPartitionInTheConfiguration()
        NewDevice(Sub(data)
                      ' Zones 0 and 1 go into divs(3, 0). Its type and PART are then set by SQL,
                      ' so both zones count as members.
                      data.UpdateZonesPrt1(CUInt(zones(0, 0)), 0, CUInt(divs(3, 0)), "Вход")
                      data.UpdateZonesPrt1(CUInt(zones(1, 0)), 0, CUInt(divs(3, 0)), "Окно")
                      ' The key belongs to zone 0 only, yet zone 1 gets the same value below.
                      data.InsertNewKeys("1, 1, 0, '0123456789AB', '0', 'Иванов', " & zones(0, 0) & ", 0, 0")
                      TestDb.Exec("UPDATE Разделы SET ТипРаздела = 0, PART = 3 WHERE КодРаздела = @p0", divs(3, 0))
                  End Sub)
        ' Filled inside the lambda and checked after WithProgram returns, once the program is
        ' closed.
        Dim types() As Byte = Nothing
        ' Only the first three zones are compared: the two in the partition and zone 2, which is
        ' outside it.
        Ui.WithProgram(Sub(form) types = DeviceExtraTests.Config(form).sectionPK.TYPES.Take(3).ToArray())
        ' the fourth PART word holds zones 1 and 2; zone 1 has the key
        Assert.Equal(New Byte() {6, 6, 4}, types)
    End Sub
End Class
