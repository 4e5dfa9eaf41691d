''' <summary>
''' Keys of a zone: the "Ключи" dialog opened from the zone panel of the main window.
''' </summary>
Public Class KeysTests
    ''' <summary>
    ''' Expected in the portal-code column (6) when the portal code "12345" is entered, and seeded
    ''' into ИД_КЛЮЧА_ПОРТАЛ for keys that carry that code. One constant keeps seeded and expected
    ''' values equal across the tests.
    ''' </summary>
    Private Const Portal12345 As String = "2143f5ffff01"

    ''' <summary>A device whose zone 1 is of the given type, in partition 1 of the same kind; the
    ''' keys (VALUES lists of InsertNewKeys with {0} for the zone code) are put into it.</summary>
    Private Shared Function SeedZone(ByVal zoneType As UInteger, ParamArray keys() As String) As UInteger
        ' Set inside the lambda so it can be returned once Seed.Fresh has run it; holds the first
        ' column of the first row GetZones1 gives for the device, the zone the tests reach as the
        ' first row of tableZones.
        Dim zone As UInteger
        Seed.Fresh(Sub(data, dev)
                       zone = CUInt(data.GetZones1(CStr(dev))(0, 0))
                       ' The first partition of the same device; it gets the zone's type number
                       ' too, so SeedZone(1, ...) makes both the zone and its partition type 1.
                       Dim div = CUInt(data.GetDivisions(CStr(dev))(0, 0))
                       data.UpdateDivisToDB(div, zoneType, "Склад")
                       data.UpdateZonesPrt1(zone, zoneType, div, "Имя зоны")
                       For Each k In keys
                           ' Each key string is a VALUES list whose {0} becomes the zone code:
                           ' with zone 7, "1, 2, 1, 'BBBBBBBBBBBB', '0', 'Петров', {0}, 0, 0"
                           ' gives "..., 'Петров', 7, 0, 0". DbKeys shows the second value as the
                           ' number in the device and the third as ТипКлюча.
                           data.InsertNewKeys(String.Format(k, zone))
                       Next
                   End Sub)
        Return zone
    End Function

    ''' <summary>Presses "Ключи" for zone 1 and acts in the dialog; message boxes inside it get
    ''' the answer and their texts are returned.</summary>
    Private Shared Function InKeys(ByVal form As AllaLin.mainFormVS, ByVal act As Action(Of AllaLin.Keys), Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        ' The Keys button acts on the current zone row, so the current cell goes to row 0 (zone 1)
        ' before it is pressed.
        form.tableZones.CurrentCell = form.tableZones(2, 0)
        Return InDialog(Sub() Ui.Press(form.btnKeysZone), act, answer)
    End Function

    ''' <summary>Types text into a cell of the current key row, then the pointer moves to a button.</summary>
    Private Shared Sub Typed(ByVal k As AllaLin.Keys, ByVal col As Integer, ByVal text As String)
        ' The current cell moves only when the column differs, so an edit already open in that
        ' cell is not left.
        If k.keysZone.CurrentCell.ColumnIndex <> col Then k.keysZone.CurrentCell = k.keysZone(col, k.keysZone.CurrentRow.Index)
        ' EditingControl exists only while the cell is in edit mode, so the edit starts before its
        ' text is set.
        If Not k.keysZone.IsCurrentCellInEditMode Then k.keysZone.BeginEdit(True)
        k.keysZone.EditingControl.Text = text
        ' The focus leaves the grid for the OK button, as it would when a user clicks OK next.
        k.okEditKey.Focus()
        Ui.Pump()
    End Sub

    ''' <summary>A new key entered the given way (value or portal code), with its owner when given; then OK.</summary>
    Private Shared Sub AddKey(ByVal k As AllaLin.Keys, ByVal way As Control, ByVal code As String, Optional ByVal owner As String = Nothing)
        ' Order matters: newKey opens a row, the way button (value, portal code or device) sets
        ' how column 5 is read, the owner goes into column 3 before the code, then OK. With no
        ' owner the owner cell stays blank, which Rows shows as two spaces, e.g. "3
        ' CCCCCCCCCCCC".
        Ui.Press(k.newKey)
        Ui.Press(way)
        If owner IsNot Nothing Then Typed(k, 3, owner)
        Typed(k, 5, code)
        Ui.Press(k.okEditKey)
    End Sub

    ''' <summary>The current key's owner changed; then OK.</summary>
    Private Shared Sub ChangeOwner(ByVal k As AllaLin.Keys, ByVal owner As String)
        ' changeKey puts the current row into edit; only the owner column 3 is typed.
        Ui.Press(k.changeKey)
        Typed(k, 3, owner)
        Ui.Press(k.okEditKey)
    End Sub

    ''' <summary>The rows on screen: number in the device, owner, code.</summary>
    Private Shared Function Rows(ByVal k As AllaLin.Keys) As String
        ' Only visible rows count, because the type buttons hide keys of the other type. Each row
        ' gives number (column 2), trimmed owner (column 3) and code (column 5), joined by ";",
        ' e.g. "2 Петров BBBBBBBBBBBB;3  CCCCCCCCCCCC".
        Return String.Join(";", k.keysZone.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible).
                           Select(Function(r) r.Cells(2).Value & " " & Trim(CStr(r.Cells(3).Value)) & " " & CStr(r.Cells(5).Value)))
    End Function

    ''' <summary>The zone's keys in the database: number, owner, code, portal code, type.</summary>
    Private Shared Function DbKeys(ByVal zone As UInteger) As String
        ' coalesce turns a zone with no keys into "", as the refusal test expects. Rows come by
        ' number in the device, each as "number owner code portal type", e.g. "2  12345
        ' 2143f5ffff01 0".
        Return CStr(TestDb.Scalar("SELECT coalesce(group_concat(r, ';'), '') FROM (SELECT НомерКлючаВПриборе || ' ' || trim(ФИО) || ' ' || ИД_КЛЮЧА || ' ' || ИД_КЛЮЧА_ПОРТАЛ || ' ' || ТипКлюча AS r FROM Ключи WHERE КодЗоны = @p0 ORDER BY НомерКлючаВПриборе)", CInt(zone)))
    End Function

    <Fact>
    Public Sub TheTypeButtonsOfAnAccessPointZoneShowControlAndAccessKeysApart()
        ' Zone type 1: the key with type 0 and the one with type 1 are shown under different type
        ' buttons.
        Dim zone = SeedZone(1, "1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', {0}, 0, 0", "1, 2, 1, 'BBBBBBBBBBBB', '0', 'Петров', {0}, 0, 0")
        Ui.WithProgram(Sub(form)
                           ' Column 6 of tableZones lists the zone's key numbers, each followed by
                           ' a comma; it shows "-" when there are none.
                           Assert.Equal("1,2,", form.tableZones(6, 0).Value)
                           InKeys(form, Sub(k)
                                            Assert.True(k.grpTypeKey.Visible)
                                            Assert.Equal("1 Иванов AAAAAAAAAAAA", Rows(k))
                                            ' The access-point button shows only type-1 keys; the
                                            ' button group is visible for this zone type.
                                            Ui.Press(k.typeKey_PointAccess)
                                            Assert.Equal("2 Петров BBBBBBBBBBBB", Rows(k))
                                            AddKey(k, k.inputValueKey, "CCCCCCCCCCCC")
                                            ' The new key gets number 3, the next after the
                                            ' highest number in the zone, although only key 2 is
                                            ' shown.
                                            Assert.Equal("2 Петров BBBBBBBBBBBB;3  CCCCCCCCCCCC", Rows(k))
                                            Ui.Press(k.typeKey_Control)
                                            Assert.Equal("1 Иванов AAAAAAAAAAAA", Rows(k))
                                        End Sub)
                           ' The zone list picks up the new key number once the dialog is closed.
                           Assert.Equal("1,2,3,", form.tableZones(6, 0).Value)
                       End Sub)
        ' Key 3 was added while the access-point view was selected, so it is stored with type 1.
        Assert.Equal("1 Иванов AAAAAAAAAAAA 0 0;2 Петров BBBBBBBBBBBB 0 1;3  CCCCCCCCCCCC 0 1", DbKeys(zone))
    End Sub

    <Fact>
    Public Sub OneMoveFromAFireZoneToASecurityZoneEnablesKeysThatOpenItsKeys()
        SeedZone(0, "1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', {0}, 0, 0")
        ' Zone 2 of the device is given type 2 straight in the database, with no key of its own.
        TestDb.Exec("UPDATE Зоны SET ТипЗоны = 2 WHERE ПорядковыйНомер = 2")
        Ui.WithProgram(Sub(form)
                           form.tableZones.CurrentCell = form.tableZones(2, 1)
                           Ui.Pump()
                           ' On row 1, the zone of type 2, the Keys button is off.
                           Assert.False(form.btnKeysZone.Enabled)
                           form.tableZones.CurrentCell = form.tableZones(2, 0)
                           ' A single move back to row 0 turns the button on again.
                           Assert.True(form.btnKeysZone.Enabled)
                           ' InDialog is called directly because row 0 is already current.
                           InDialog(Sub() Ui.Press(form.btnKeysZone), Sub(k As AllaLin.Keys) Assert.Equal("1 Иванов AAAAAAAAAAAA", Rows(k)))
                       End Sub)
    End Sub

    <Fact>
    Public Sub ATypedKeyAndAPortalCodeShowInTheDialogTheZoneAndThePartitionAfterARestart()
        Dim zone = SeedZone(0)
        Ui.WithProgram(Sub(form)
                           Assert.Equal("-", form.tableZones(6, 0).Value)
                           Dim texts = InKeys(form, Sub(k)
                                                        ' With no keys the change button is off.
                                                        Assert.False(k.changeKey.Enabled)
                                                        AddKey(k, k.inputValueKey, "1a2B3c4D5e6F", "Иванов")
                                                        ' Entered as a portal code, "12345" stays in column
                                                        ' 5 and column 6 gets the value in Portal12345.
                                                        AddKey(k, k.inputCodePortal, "12345")
                                                        Assert.Equal("1 Иванов 1a2B3c4D5e6F;2  12345", Rows(k))
                                                        Assert.Equal(Portal12345, k.keysZone(6, 1).Value)
                                                        ' After OK the dialog leaves edit: new and change
                                                        ' are on, OK is off.
                                                        Assert.True(k.changeKey.Enabled And k.newKey.Enabled And Not k.okEditKey.Enabled)
                                                    End Sub)
                           ' A valid typed key and a valid portal code raise no message box.
                           Assert.Empty(texts)
                           Assert.Equal("1,2,", form.tableZones(6, 0).Value)
                           ' Column 4 of tableDivisions lists the same key numbers for the zone's
                           ' partition.
                           Assert.Equal("1,2,", form.tableDivisions(4, 0).Value)
                           ' Ui.Restart hands back a new main window, so form is reassigned and
                           ' later checks read it.
                           form = Ui.Restart()
                           Assert.Equal("1,2,", form.tableZones(6, 0).Value)
                           Assert.Equal("1,2,", form.tableDivisions(4, 0).Value)
                           InKeys(form, Sub(k)
                                            Assert.Equal("1 Иванов 1a2B3c4D5e6F;2  12345", Rows(k))
                                            ' The portal-code box and its label show only while
                                            ' the current row has a portal code: row 1 does, row 0
                                            ' does not.
                                            k.keysZone.CurrentCell = k.keysZone(5, 1)
                                            Assert.True(k.idKeyCodePortal.Visible And k.lbIdKeyCodePortal.Visible)
                                            Assert.Equal(Portal12345, k.idKeyCodePortal.Text)
                                            k.keysZone.CurrentCell = k.keysZone(5, 0)
                                            Assert.False(k.idKeyCodePortal.Visible Or k.lbIdKeyCodePortal.Visible)
                                        End Sub)
                       End Sub)
        ' The typed key keeps its mixed case and has portal code 0; both keys have type 0 because
        ' the zone is type 0.
        Assert.Equal("1 Иванов 1a2B3c4D5e6F 0 0;2  12345 " & Portal12345 & " 0", DbKeys(zone))
    End Sub

    <Fact>
    Public Sub AChangedOwnerAndADeletedKeyStaySoAndTheOtherKeysAreRenumbered()
        Dim zone = SeedZone(0, "1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', {0}, 0, 0", "2, 2, 0, 'BBBBBBBBBBBB', '0', 'Петров', {0}, 0, 0",
                            "3, 3, 0, '12345', '" & Portal12345 & "', 'Сидоров', {0}, 0, 0")
        Ui.WithProgram(Sub(form)
                           Dim texts = InKeys(form, Sub(k)
                                                        ' The dialog opens on row 0, so the owner of key 1
                                                        ' changes.
                                                        ChangeOwner(k, "Кузнецов")
                                                        k.keysZone.CurrentCell = k.keysZone(5, 1)
                                                        ' Deleting key 2 (row 1) is confirmed with OK, the
                                                        ' default answer of InKeys; key 3 then becomes
                                                        ' number 2.
                                                        Ui.Press(k.btnDelKey)
                                                        Assert.Equal("1 Кузнецов AAAAAAAAAAAA;2 Сидоров 12345", Rows(k))
                                                    End Sub)
                           ' Exactly one message box, the delete question.
                           Assert.Equal(1, texts.Count)
                           Assert.Contains("Продолжить удаление ключа?", texts(0))
                           Assert.Equal("1,2,", form.tableZones(6, 0).Value)
                           form = Ui.Restart()
                           Assert.Equal("1,2,", form.tableZones(6, 0).Value)
                           ' удаление, на которое ответили "Отмена", ничего не удаляет
                           InKeys(form, Sub(k)
                                            Assert.Equal("1 Кузнецов AAAAAAAAAAAA;2 Сидоров 12345", Rows(k))
                                            Ui.Press(k.btnDelKey)
                                            ' Answering Cancel leaves both rows, and the database
                                            ' check below shows nothing else changed.
                                            Assert.Equal(2, k.keysZone.RowCount)
                                        End Sub, DialogResult.Cancel)
                       End Sub)
        Assert.Equal("1 Кузнецов AAAAAAAAAAAA 0 0;2 Сидоров 12345 " & Portal12345 & " 0", DbKeys(zone))
    End Sub

    <Fact>
    Public Sub KeysAddedInTheDialogCanBeChangedAtOnceAfterAPortalCode()
        Dim zone = SeedZone(0, "1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', {0}, 0, 0")
        Ui.WithProgram(Sub(form)
                           Dim texts = InKeys(form, Sub(k)
                                                        ' The new portal-code key is current after OK, so
                                                        ' the next owner change lands on it.
                                                        AddKey(k, k.inputCodePortal, "12345")
                                                        ChangeOwner(k, "Петров")
                                                        ' Moving to column 3 of row 0 makes key 1 the next
                                                        ' key changed.
                                                        k.keysZone.CurrentCell = k.keysZone(3, 0)
                                                        ChangeOwner(k, "Кузнецов")
                                                        AddKey(k, k.inputValueKey, "BBBBBBBBBBBB")
                                                        Ui.Press(k.changeKey)
                                                        ' "BB" is too short: OK is refused with the length
                                                        ' message, and cancel then restores BBBBBBBBBBBB.
                                                        Typed(k, 5, "BB")
                                                        Ui.Press(k.okEditKey)
                                                        Ui.Press(k.cancelEditKey)
                                                    End Sub)
                           Assert.Equal({"ВНИМАНИЕ!  Длина ключа должна быть ровно 12 символов."}, texts)
                       End Sub)
        ' Key 2 keeps the converted portal code, key 3 keeps its original code.
        Assert.Equal("1 Кузнецов AAAAAAAAAAAA 0 0;2 Петров 12345 " & Portal12345 & " 0;3  BBBBBBBBBBBB 0 0", DbKeys(zone))
    End Sub

    <Fact>
    Public Sub TheFirstKeysPortalCodeShowsWhenTheDialogOpens()
        ' The first key has a portal code, so its box is filled as soon as the dialog opens, with
        ' no row chosen.
        SeedZone(0, "1, 1, 0, '12345', '" & Portal12345 & "', 'Иванов', {0}, 0, 0", "2, 2, 0, 'AAAAAAAAAAAA', '0', 'Петров', {0}, 0, 0")
        Ui.WithProgram(Sub(form)
                           InKeys(form, Sub(k)
                                            Assert.True(k.idKeyCodePortal.Visible And k.lbIdKeyCodePortal.Visible)
                                            Assert.Equal(Portal12345, k.idKeyCodePortal.Text)
                                        End Sub)
                       End Sub)
    End Sub

    <Fact>
    Public Sub AKeyChangedAfterKeysReadOnThePanelIsSaved()
        Dim zone = SeedZone(0, "1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', {0}, 0, 0")
        Using panel As New PanelStandIn()
            Ui.WithProgram(Sub(form)
                               Using d As New Dialogs()
                                   ' BeginInvoke queues the actions on the dialog's UI thread, so
                                   ' they run after the handler returns and the dialog is up.
                                   d.OnForm(Of AllaLin.Keys)(Sub(k) k.BeginInvoke(Sub()
                                                                                      Ui.Press(k.newKey)
                                                                                      ' Reading via the device: pressing OK brings up the
                                                                                      ' wait form that the handler below serves.
                                                                                      Ui.Press(k.inputViaDevice)
                                                                                      Ui.Press(k.okEditKey)
                                                                                      ' The owner change comes after the key read on the
                                                                                      ' panel; the final check shows both are saved.
                                                                                      k.keysZone.CurrentCell = k.keysZone(3, 0)
                                                                                      ChangeOwner(k, "Кузнецов")
                                                                                      k.Close()
                                                                                  End Sub))
                                   ' one key touches the reader; the wait form shown again is finished
                                   d.OnForm(Of AllaLin.WaitReadKeyOfDeviceCycle)(Sub(w) Threading.Tasks.Task.Run(
                                       Sub()
                                           ' The program's start request file must be taken first;
                                           ' a key touched earlier would not be waited for.
                                           panel.WaitTaken("START-TM.txt")
                                           panel.TouchKey("AABBCCDDEEFF")
                                           ' Once the key-code file is taken, the program has read
                                           ' the key and shows the wait form again for the next
                                           ' one.
                                           panel.WaitTaken(AllaLin.PrjConstants.fileTMCode)
                                           Dim until = DateTime.Now.AddSeconds(20)
                                           ' Bounded by 20 seconds, so a wait form that never
                                           ' comes back ends in failed assertions rather than a
                                           ' hang.
                                           While Not w.Visible AndAlso DateTime.Now < until
                                               Threading.Thread.Sleep(50)
                                           End While
                                           ' The task runs off the UI thread, so Finish is pressed
                                           ' through BeginInvoke.
                                           w.BeginInvoke(Sub() Ui.Press(w.btnFinish))
                                       End Sub))
                                   ' Pressing the button opens the dialog; the handlers registered
                                   ' above act on the forms as they appear, and disposing d ends
                                   ' them.
                                   Ui.Press(form.btnKeysZone)
                               End Using
                           End Sub)
        End Using
        Assert.Equal("1 Кузнецов AAAAAAAAAAAA 0 0;2  AABBCCDDEEFF 0 0", DbKeys(zone))
    End Sub

    <Fact>
    Public Sub CancelDropsTheNewRowAndRestoresTheChangedKey()
        Dim zone = SeedZone(0, "1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', {0}, 0, 0")
        Ui.WithProgram(Sub(form)
                           InKeys(form, Sub(k)
                                            Ui.Press(k.newKey)
                                            Ui.Press(k.inputValueKey)
                                            ' A new key typed and then cancelled leaves no row
                                            ' behind.
                                            Typed(k, 5, "BBBBBBBBBBBB")
                                            Ui.Press(k.cancelEditKey)
                                            Assert.Equal("1 Иванов AAAAAAAAAAAA", Rows(k))
                                            Ui.Press(k.changeKey)
                                            Typed(k, 3, "Кузнецов")
                                            Ui.Press(k.cancelEditKey)
                                            Assert.Equal("1 Иванов AAAAAAAAAAAA", Rows(k))
                                            ' After the two cancels the dialog is back out of
                                            ' edit, as after an OK.
                                            Assert.True(k.newKey.Enabled And k.changeKey.Enabled And Not k.okEditKey.Enabled)
                                        End Sub)
                           ' Nothing was saved, so the zone list still shows only key 1.
                           Assert.Equal("1,", form.tableZones(6, 0).Value)
                       End Sub)
        Assert.Equal("1 Иванов AAAAAAAAAAAA 0 0", DbKeys(zone))
    End Sub

    <Fact>
    Public Sub ShortNonHexAndUsedCodesAreRefusedWithTheirMessagesAndNothingIsSaved()
        Dim zone = SeedZone(0)
        Dim data = Seed.Db()
        ' The device of the seeded zone is looked up, and row 1 of GetZones1 is that device's
        ' second zone, which gets the keys below.
        Dim zone2 = CUInt(data.GetZones1(CStr(TestDb.Scalar("SELECT КодПрибора FROM Зоны WHERE КодЗоны = @p0", CInt(zone))))(1, 0))
        data.InsertNewKeys("1, 1, 0, 'AAAAAAAAAAAA', '0', 'Иванов', " & zone2 & ", 0, 0")
        ' The second key's ИД_КЛЮЧА equals Portal12345, so the portal code "12345" converts to a
        ' code already used on the device, though in another zone.
        data.InsertNewKeys("2, 2, 0, '" & Portal12345 & "', '0', 'Петров', " & zone2 & ", 0, 0")
        ' The connection opened by Seed.Db is closed before the program runs.
        data.CloseConnectToDB()
        Ui.WithProgram(Sub(form)
                           Dim texts = InKeys(form, Sub(k)
                                                        Ui.Press(k.newKey)
                                                        Ui.Press(k.inputValueKey)
                                                        ' 11 characters fail on length, "G" fails as not
                                                        ' hex, and AAAAAAAAAAAA fails as used in the other
                                                        ' zone; OK staying on shows the row is still in edit
                                                        ' after each.
                                                        For Each code In {"1A2B3C4D5E6", "1A2B3C4D5E6G", "AAAAAAAAAAAA"}
                                                            Typed(k, 5, code)
                                                            Ui.Press(k.okEditKey)
                                                            Assert.True(k.okEditKey.Enabled)
                                                        Next
                                                        Ui.Press(k.cancelEditKey)
                                                        Ui.Press(k.newKey)
                                                        Ui.Press(k.inputCodePortal)
                                                        ' "12a45" fails on its letter; "12345" converts to
                                                        ' the code of the other zone's key and is refused as
                                                        ' used.
                                                        For Each code In {"12a45", "12345"}
                                                            Typed(k, 5, code)
                                                            Ui.Press(k.okEditKey)
                                                        Next
                                                        Ui.Press(k.cancelEditKey)
                                                        Assert.Equal(0, k.keysZone.RowCount)
                                                    End Sub)
                           Assert.Equal({"ВНИМАНИЕ!  Длина ключа должна быть ровно 12 символов.", "Внимание! ИД ключа содержит посторонние символы!",
                                         "Внимание! Ключ уже используется в приборе! Пожалуйста, введите другой ключ или нажмите 'Отменить' .",
                                         "Внимание! ИД ключа содержит посторонние символы!",
                                         "Внимание! Ключ уже используется в приборе! Пожалуйста, введите другой ключ или нажмите 'Отменить' ."}, texts)
                           Assert.Equal("-", form.tableZones(6, 0).Value)
                       End Sub)
        Assert.Equal("", DbKeys(zone))
        ' Both keys of the other zone are still there and no key was added.
        Assert.Equal(2L, TestDb.Scalar("SELECT count(*) FROM Ключи"))
    End Sub
End Class
