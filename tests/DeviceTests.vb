Imports AllaLin

''' <summary>The device panel of the main window: select, add, change, delete, delete all.</summary>
Public Class DeviceTests
    ' Two devices (ordinals 1 and 3), the first with a key on its first zone; returns their codes.
    Private Shared Function TwoDevices() As UInteger()
        Dim codes(1) As UInteger
        ' Seed.Fresh returns the first device's code. Its callback adds a second device with
        ' ordinal 3 and number "34", and renames that device's first partition "Склад", so the
        ' tests can tell which device is selected.
        codes(0) = Seed.Fresh(Sub(data, code)
                                  codes(1) = Seed.Device(data, 3, "34", "+7 900-000-00-01")
                                  data.UpdateDivisToDB(CUInt(data.GetDivisions(CStr(codes(1)))(0, 0)), 0, "Склад")
                              End Sub)
        ' Adds the only key in the database, on the lowest-coded zone of the first device, so
        ' Rows("Ключи") starts at 1.
        TestDb.Exec("INSERT INTO Ключи (КодЗоны, ИД_КЛЮЧА) SELECT MIN(КодЗоны), 'A1' FROM Зоны WHERE КодПрибора = @p0", codes(0))
        Return codes
    End Function

    ' Records of a table, of one device when it is given
    Private Shared Function Rows(ByVal table As String, Optional ByVal device As Object = Nothing) As Long
        ' The device table is filtered on КодПРИБОРА and the other tables on КодПрибора. With no
        ' device given the query has no filter, and the 0 is only a parameter value.
        Return CLng(TestDb.Scalar("SELECT COUNT(*) FROM " & table & If(device Is Nothing, "", If(table = "Приборы", " WHERE КодПРИБОРА = @p0", " WHERE КодПрибора = @p0")), If(device, 0)))
    End Function

    <Fact>
    Public Sub ANewDeviceIsWrittenWithPreset1AndStandsAfterARestart()
        ' Starts from an empty database, so the new device is the only row.
        TestDb.Create()
        Ui.WithProgram(Sub(form)
                           Using d As New Dialogs()
                               Ui.Press(form.newDevice)
                               form.tableAllDevices(3, 0).Value = "12"
                               form.tableAllDevices(4, 0).Value = "+7 912-345-67-89"
                               Ui.Press(form.btnOkDevice)
                               ' Applying a new device selects a preset and reports it in exactly
                               ' one message.
                               Assert.Equal({"Установлена конфигурация прибора: 'Управление теплом, защита от затопления'."}, d.Texts)
                           End Using
                       End Sub)
        ' The four columns are joined with '|'. The phone is stored with its formatting stripped
        ' to digits only, so "+7 912-345-67-89" becomes 79123456789.
        Assert.Equal("206|79123456789|-1|23", TestDb.Scalar("SELECT ТипПрибора || '|' || ТелефонПрибораЦифры || '|' || ДоступВыборТермостблзр || '|' || ТемперТермстаблзатра FROM Приборы"))
        ' A second WithProgram starts the program again, so what follows is read back from
        ' storage.
        Ui.WithProgram(Sub(form)
                           Assert.Equal(1, form.tableAllDevices.Rows.Count)
                           Assert.Equal({"1", "MIRAVIO - ДОМ GSM", "12", "+7 912-345-67-89"}, {1, 2, 3, 4}.Select(Function(c) CStr(form.tableAllDevices(c, 0).Value)))
                           Assert.Equal(10, form.tableTel_GrpEvents.Rows.Count)
                           Assert.Equal(3, form.tableDivisions.Rows.Count)
                           Dim z = PrjConstants.typesZone
                           ' Column 2 holds each zone's type, one value per zone of the preset.
                           Assert.Equal({z(0), z(3), z(0), z(0), z(0), z(2)}, form.tableZones.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
                           Assert.Equal({"-", "-", "1", "1", "1", "-"}, form.tableZones.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)))
                       End Sub)
        ' Разделы holds 4 records for this device, while the grid shows 3 rows.
        Assert.Equal(4L, Rows("Разделы"))
    End Sub

    <Fact>
    Public Sub ANewRowTakesTheFirstFreeNumberCancelDropsItAndApplyAddsItAfterTheOthers()
        TwoDevices()
        Ui.WithProgram(Sub(form)
                           Ui.Press(form.newDevice)
                           ' The new row is the third one and takes ordinal "2", the first number
                           ' not used by ordinals 1 and 3.
                           Assert.Equal({3, "2"}, {form.tableAllDevices.Rows.Count, form.tableAllDevices(1, 2).Value})
                           Ui.Press(form.btnCancelDev)
                           Assert.Equal(2, form.tableAllDevices.Rows.Count)
                           ' Cancelling removes the row and restores the buttons: change and new
                           ' are enabled, apply is disabled.
                           Assert.True(form.btnChgDevice.Enabled And form.newDevice.Enabled And Not form.btnOkDevice.Enabled)
                           Assert.Equal(2L, Rows("Приборы"))
                           Using d As New Dialogs()
                               Ui.Press(form.newDevice)
                               form.tableAllDevices(3, 2).Value = "56"
                               Ui.Press(form.btnOkDevice)
                           End Using
                           Dim code = TestDb.Scalar("SELECT КодПРИБОРА FROM Приборы WHERE ПорядковыйНомер = 2 AND НомерПрибора = '56'")
                           Assert.Equal(CStr(code), CStr(form.tableAllDevices(0, 2).Value))
                           ' Applying a new device also creates its 10 phones, 4 partitions and 6
                           ' zones.
                           Assert.Equal({10L, 4L, 6L}, {Rows("ТелефоныДозвона", code), Rows("Разделы", code), Rows("Зоны", code)})
                           ' The zone grid shows the new device's zones, so the new row is
                           ' selected after applying.
                           Assert.Equal(CStr(TestDb.Scalar("SELECT MIN(КодЗоны) FROM Зоны WHERE КодПрибора = @p0", code)), CStr(form.tableZones(0, 0).Value))
                           Assert.True(form.btnChgDevice.Enabled And form.btnDelDevice.Enabled And form.btnDelAllDevice.Enabled)
                       End Sub)
    End Sub

    <Fact>
    Public Sub SelectingADeviceLoadsItsPhonesPartitionsAndZonesAndItsLabel()
        Dim codes = TwoDevices()
        Ui.WithProgram(Sub(form)
                           ' Reads a private field of the form by name.
                           Assert.Equal(8, Ui.Field(form, "numOrderTypeDevice"))
                           Assert.True(form.tableTel_GrpEvents.Columns(12).Visible And form.ЖурналСобытийToolStripMenuItem.Enabled)
                           ' Cleared first so the assertion below sees only the value set by
                           ' selecting the second device.
                           PrjConstants.seekingLabel = ""
                           form.tableAllDevices.CurrentCell = form.tableAllDevices(3, 1)
                           ' Pump lets the selection-change handlers run before the grids are
                           ' checked.
                           Ui.Pump()
                           Assert.Equal("Склад", form.tableDivisions(3, 0).Value)
                           Assert.Equal(CStr(TestDb.Scalar("SELECT MIN(КодЗоны) FROM Зоны WHERE КодПрибора = @p0", codes(1))), CStr(form.tableZones(0, 0).Value))
                           Assert.Equal(CStr(TestDb.Scalar("SELECT MIN(КодТелефонаДозвона) FROM ТелефоныДозвона WHERE КодПрибора = @p0", codes(1))), CStr(form.tableTel_GrpEvents(0, 0).Value))
                           Assert.Equal("V_DM_GSM", PrjConstants.seekingLabel)
                       End Sub)
    End Sub

    <Fact>
    Public Sub AChangeIsSavedOnlyWhenSomethingChangedAndCancelRestoresTheRow()
        Dim codes = TwoDevices()
        Ui.WithProgram(Sub(form)
                           Ui.Press(form.btnChgDevice)
                           form.tableAllDevices(3, 0).Value = "56"
                           Ui.Press(form.btnCancelDev)
                           ' Cancel puts back the number the row had before "Изменить".
                           Assert.Equal("12", form.tableAllDevices(3, 0).Value)
                           ' nothing changed: the note set behind the program's back stays
                           TestDb.Exec("UPDATE Приборы SET Примечание = 'извне'")
                           Ui.Press(form.btnChgDevice)
                           Ui.Press(form.btnOkDevice)
                           Assert.Equal("извне", TestDb.Scalar("SELECT Примечание FROM Приборы WHERE КодПРИБОРА = @p0", codes(0)))
                           Ui.Press(form.btnChgDevice)
                           form.tableAllDevices(3, 0).Value = "56"
                           form.tableAllDevices(4, 0).Value = "8 (800) 100-20-30"
                           form.tableAllDevices(5, 0).Value = "дача"
                           Ui.Press(form.btnOkDevice)
                           Assert.True(form.btnChgDevice.Enabled And Not form.btnOkDevice.Enabled)
                       End Sub)
        Ui.WithProgram(Sub(form)
                           ' After a restart the first device has the new values and the second
                           ' still has "34".
                           Assert.Equal({"56", "8 (800) 100-20-30", "дача", "34"}, {3, 4, 5}.Select(Function(c) CStr(form.tableAllDevices(c, 0).Value)).Concat({CStr(form.tableAllDevices(3, 1).Value)}))
                       End Sub)
        ' The typed phone "8 (800) 100-20-30" is kept as typed for display and stored as digits
        ' only.
        Assert.Equal("88001002030", TestDb.Scalar("SELECT ТелефонПрибораЦифры FROM Приборы WHERE КодПРИБОРА = @p0", codes(0)))
    End Sub

    <Fact>
    Public Sub EachBadValueShowsItsMessageAndSavesNothing()
        TwoDevices()
        Dim before = TestDb.Scalar("SELECT group_concat(НомерПрибора || ТелефонПрибора || Примечание) FROM Приборы")
        ' Each case gives number, phone and note, plus a fragment of the one message it must
        ' raise.
        Dim cases = {({"1'", "", ""}, "поля Номер прибора присутствует недопустимый символ (')"),
                     ({" ", "", ""}, "недопустимый символ - пробел"),
                     ({"1a", "", ""}, "может содержать только цифровые значения"),
                     ({"12", "", "o'k"}, "поля Примечание присутствует недопустимый символ (')"),
                     ({"12", "+7 912 abc", ""}, "Номер телефона содержит недопустимый символ (a)"),
                     ({"12", "+7 912 345 67 89 01234", ""}, "не может превышать 15 символов")}
        Ui.WithProgram(Sub(form)
                           For Each c In cases
                               ' Every case is tried both on a new row and on an existing row.
                               For Each pressNew In {False, True}
                                   Using d As New Dialogs()
                                       Ui.Press(If(pressNew, form.newDevice, form.btnChgDevice))
                                       ' The current row is the new row after newDevice and the
                                       ' selected row after btnChgDevice.
                                       Dim row = form.tableAllDevices.CurrentRow.Index
                                       For k = 0 To 2
                                           form.tableAllDevices(3 + k, row).Value = c.Item1(k)
                                       Next
                                       Ui.Press(form.btnOkDevice)
                                       ' Assert.Single requires exactly one message, and its text
                                       ' must contain the fragment.
                                       Assert.Contains(c.Item2, Assert.Single(d.Texts))
                                       ' Cancel removes the new row or restores the edited row
                                       ' before the next case.
                                       Ui.Press(form.btnCancelDev)
                                   End Using
                               Next
                           Next
                       End Sub)
        ' The joined values of all devices are compared as a whole, so no case may save anything.
        Assert.Equal(before, TestDb.Scalar("SELECT group_concat(НомерПрибора || ТелефонПрибора || Примечание) FROM Приборы"))
        Assert.Equal(2L, Rows("Приборы"))
    End Sub

    <Fact>
    Public Sub DeletingADeviceRemovesItsKeysZonesPartitionsAndPhones()
        Dim codes = TwoDevices()
        Ui.WithProgram(Sub(form)
                           ' Answering Cancel to the confirmation must leave both devices and the
                           ' key in place.
                           Using d As New Dialogs(Function(text) DialogResult.Cancel)
                               Ui.Press(form.btnDelDevice)
                               Assert.Contains("Продолжить удаление прибора?", Assert.Single(d.Texts))
                           End Using
                           Assert.Equal(2, form.tableAllDevices.Rows.Count)
                           Assert.Equal(1L, Rows("Ключи"))
                           Using d As New Dialogs()
                               Ui.Press(form.btnDelDevice)
                               Assert.Equal(1, form.tableAllDevices.Rows.Count)
                               ' After the first device is deleted the second one is selected, as
                               ' its "Склад" partition shows.
                               Assert.Equal("Склад", form.tableDivisions(3, 0).Value)
                               Assert.Equal({0L, 0L, 0L, 0L, 0L}, {Rows("Ключи"), Rows("Зоны", codes(0)), Rows("Разделы", codes(0)), Rows("ТелефоныДозвона", codes(0)), Rows("Приборы", codes(0))})
                               Assert.Equal({10L, 4L, 6L}, {Rows("ТелефоныДозвона", codes(1)), Rows("Разделы", codes(1)), Rows("Зоны", codes(1))})
                               ' Deleting the last device empties every grid and leaves only
                               ' newDevice enabled.
                               Ui.Press(form.btnDelDevice)
                           End Using
                           Assert.Equal({0, 0, 0, 0}, {form.tableAllDevices.Rows.Count, form.tableTel_GrpEvents.Rows.Count, form.tableDivisions.Rows.Count, form.tableZones.Rows.Count})
                           Assert.False(form.btnChgDevice.Enabled Or form.btnDelDevice.Enabled Or form.btnDelAllDevice.Enabled)
                           Assert.True(form.newDevice.Enabled)
                       End Sub)
        Assert.Equal({0L, 0L, 0L, 0L}, {Rows("Приборы"), Rows("Зоны"), Rows("Разделы"), Rows("ТелефоныДозвона")})
        ' a device whose zones are gone (the start asks whether to exit: no) is deleted whole too
        TestDb.Exec("DELETE FROM Зоны WHERE КодПрибора = @p0", Seed.Fresh())
        Ui.Run(Sub()
                   ' Only the question ending in "Выйти из программы?" is answered No, so the
                   ' program stays open. Every other message gets OK.
                   Using d As New Dialogs(Function(text) If(text.EndsWith("Выйти из программы?"), DialogResult.No, DialogResult.OK))
                       Try
                           Ui.Press(Ui.StartMainForm().btnDelDevice)
                       Finally
                           ' The Finally closes the main form even when the press throws.
                           Ui.CloseMainForm()
                       End Try
                   End Using
               End Sub)
        ' Зоны is not counted here because the test emptied it beforehand.
        Assert.Equal({0L, 0L, 0L}, {Rows("Приборы"), Rows("Разделы"), Rows("ТелефоныДозвона")})
    End Sub

    <Fact>
    Public Sub TheCallParametersDialogOfADeviceWhoseRecordIsGoneOpensWithItsDefaults()
        Seed.Fresh()
        Ui.WithProgram(Sub(form)
                           ' Removes the device record while its row is still shown in the running
                           ' program.
                           TestDb.Exec("DELETE FROM Приборы")
                           ' Starts at -1 so that 0 proves the dialog actually set the value.
                           Dim minutes = -1D
                           Ui.InDialog(Of extraParmTelCallDev)(Sub() Ui.Press(form.btnExtraDev), Sub(f) minutes = f.valueTransMints.Value)
                           Assert.Equal(0D, minutes)
                       End Sub)
    End Sub

    <Fact>
    Public Sub DeletingAllDevicesAsksTwiceAndLeavesTheTablesEmpty()
        TwoDevices()
        Ui.WithProgram(Sub(form)
                           ' Only the second question, the one containing "точно уверены", is
                           ' answered Cancel, so both questions are asked and nothing is deleted.
                           Using d As New Dialogs(Function(text) If(text.Contains("точно уверены"), DialogResult.Cancel, DialogResult.OK))
                               Ui.Press(form.btnDelAllDevice)
                               Assert.Equal(2, d.Texts.Count)
                           End Using
                           Assert.Equal(2L, Rows("Приборы"))
                           Using d As New Dialogs()
                               Ui.Press(form.btnDelAllDevice)
                               ' Answering OK to both questions deletes everything.
                               Assert.Equal(2, d.Texts.Count)
                           End Using
                           Assert.Equal({0, 0, 0}, {form.tableAllDevices.Rows.Count, form.tableDivisions.Rows.Count, form.tableZones.Rows.Count})
                           Assert.False(form.btnDelAllDevice.Enabled)
                       End Sub)
        ' Keys are removed with the devices as well.
        Assert.Equal({0L, 0L, 0L, 0L, 0L}, {Rows("Приборы"), Rows("Зоны"), Rows("Разделы"), Rows("ТелефоныДозвона"), Rows("Ключи")})
    End Sub
End Class
