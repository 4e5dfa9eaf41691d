Imports AllaLin

''' <summary>
''' Extra parameters of a device ("Дополнительно"), its relays ("Реле" in that dialog) and its
''' temperature control, driven from the main window of a device seeded through the data layer.
''' </summary>
Public Class DeviceExtraTests
    ''' <summary>A fresh database with one device (zone 1 "Охранная" when asked), then the main form.</summary>
    Private Shared Sub FromStart(ByVal guardZone1 As Boolean, ByVal body As Action(Of mainFormVS))
        ' Seed.Fresh hands the callback the data layer and the new device's code. GetZones1
        ' returns a table whose cell (0, 0) is used as the code of the device's first zone. That
        ' zone is then rewritten with two zeros and a name, which the summary gives as the guard
        ' type. When guardZone1 is False, the zones keep whatever Seed.Fresh wrote.
        Seed.Fresh(Sub(data, code) If guardZone1 Then data.UpdateZonesPrt1(CUInt(data.GetZones1(CStr(code))(0, 0)), 0, 0, "Имя зоны"))
        Ui.WithProgram(body)
    End Sub

    ''' <summary>
    ''' Opens "Дополнительно" by pressing its button on the main form and runs act while the dialog
    ''' is open. It returns the message-box texts that InDialog gathered meanwhile, which the tests
    ''' check with Assert.Contains or Assert.Empty.
    ''' </summary>
    Private Shared Function Extra(ByVal form As mainFormVS, ByVal act As Action(Of ExtParamOnDevice)) As List(Of String)
        Return InDialog(Sub() Ui.Press(form.btnExtraDevices), act)
    End Function

    ''' <summary>
    ''' The relay dialog is reached only from inside "Дополнительно", through its btnRele. This is
    ''' why the Reles dialog is nested inside an Extra call. The texts from the outer dialog are
    ''' dropped here.
    ''' </summary>
    Private Shared Sub Relays(ByVal form As mainFormVS, ByVal act As Action(Of Reles))
        Extra(form, Sub(f) InDialog(Sub() Ui.Press(f.btnRele), act))
    End Sub

    ''' <summary>
    ''' The temperature dialog has no button on the main form and is opened through its menu item,
    ''' so PerformClick is used rather than Ui.Press.
    ''' </summary>
    Private Shared Function Temperatures(ByVal form As mainFormVS, ByVal act As Action(Of CtrlTemp)) As List(Of String)
        Return InDialog(Sub() form.КонтрольТемпературыToolStripMenuItem1.PerformClick(), act)
    End Function

    ''' <summary>The configuration as the program's write path fills it, written to a folder standing for the panel.</summary>
    Friend Shared Function Config(ByVal form As mainFormVS) As configDataType
        ' The folder sits under the temp path and is reused across tests. CreateDirectory does
        ' nothing when the folder already exists, so repeated runs do not fail on the CFG
        ' subfolder.
        Dim dir = Path.Combine(Path.GetTempPath(), "allalin-config")
        Directory.CreateDirectory(Path.Combine(dir, "CFG"))
        ' The program's write path is pointed at this folder through the environment for the
        ' length of the write only.
        Environment.SetEnvironmentVariable("ALLALIN_DEVICE_DIR", dir)
        ' The Finally clears the variable even when an assertion fails, so a later test never
        ' writes into this folder by accident.
        Try
            Using d As New Dialogs()
                ' Invokes the form's own write routine by name and expects True. The Dialogs scope
                ' around it records every message box, and Assert.Empty requires the write to
                ' finish without raising any.
                Assert.True(CBool(Ui.Invoke(form, "WriteConfDevToFileAndDevice")))
                Assert.Empty(d.Texts)
            End Using
        Finally
            Environment.SetEnvironmentVariable("ALLALIN_DEVICE_DIR", Nothing)
        End Try
        ' Returns the shared PrjConstants.configDateDevice, which the write just filled. Tests
        ' that read PrjConstants.configDateDevice right after Relay or Config depend on that call
        ' having refreshed it.
        Return PrjConstants.configDateDevice
    End Function

    ''' <summary>RELAY of the configuration: type and zone mask of relays 1..4.</summary>
    Private Shared Function Relay(ByVal form As mainFormVS) As UInteger()
        ' Cast walks the two-dimensional RELAY array row by row, giving type1, mask1, type2,
        ' mask2, and so on. For example, {1, 0, 0, 0, 10, 0, 14, 0} reads as relay 1 type 1, relay
        ' 2 type 0, relay 3 type 10, relay 4 type 14, all with mask 0.
        Return Config(form).sectionPK.RELAY.Cast(Of UInteger)().ToArray()
    End Function

    <Fact>
    Public Sub ExtraParametersShowAgainAfterARestartAndReachTheConfiguration()
        FromStart(False, Sub(form)
                             Extra(form, Sub(f)
                                             ' Every edit in this dialog starts with "Изменить"
                                             ' (btnChgTelDev) and ends with "Применить"
                                             ' (btnOkTelDev). The same pair wraps the edits in the
                                             ' other tests.
                                             Ui.Press(f.btnChgTelDev)
                                             f.pauseSetGuard.SelectedIndex = 2
                                             f.pauseAlarmZone.SelectedIndex = 3
                                             f.timeReactnZonOnSensor.SelectedIndex = 0
                                             f.pausChkFireZonVerifn.SelectedIndex = 1
                                             Ui.Press(f.chkExtChainsOpovshl)
                                             Ui.Press(f.btnOkTelDev)
                                         End Sub)
                             ' Ui.Restart hands back a new main form, so form is reassigned. Every
                             ' later step must use the new form, not the one built before the
                             ' restart.
                             form = Ui.Restart()
                             Dim seen As New List(Of Object)
                             Extra(form, Sub(f) seen.AddRange({f.pauseSetGuard.SelectedIndex, f.pauseAlarmZone.SelectedIndex, f.timeReactnZonOnSensor.SelectedIndex,
                                                               f.pausChkFireZonVerifn.SelectedIndex, f.modeChkFireZonVerifn.Checked, f.chkExtChainsOpovshl.Checked, f.ctrlExtRPS.Checked}))
                             ' The order of the list matches the AddRange above.
                             ' modeChkFireZonVerifn was never pressed and is still expected to be
                             ' checked, while ctrlExtRPS, also untouched, stays unchecked.
                             Assert.Equal(New Object() {2, 3, 0, 1, True, True, False}, seen.ToArray())
                             Dim pk = Config(form).sectionPK
                             ' The stored fields are not the combo indices themselves. Indices 2,
                             ' 3, 0, 1 come back as the values listed here, so a change to either
                             ' the dialog lists or the write path shows up as a mismatch.
                             Assert.Equal(New Integer() {1, 0, 2, 2, 1, 0}, New Integer() {pk.D2, pk.D3, pk.D1, pk.D4, pk.E2, pk.E1})
                         End Sub)
    End Sub

    <Fact>
    Public Sub AccessPointTurnsZone1IntoAnAccessPointZoneAndBack()
        FromStart(True, Sub(form)
                            Dim texts = Extra(form, Sub(f)
                                                        Ui.Press(f.btnChgTelDev)
                                                        Ui.Press(f.modePointAccess)
                                                        Ui.Press(f.btnOkTelDev)
                                                    End Sub)
                            ' Turning the access point on must raise this reminder about the
                            ' access key. The trailing space is part of the expected text.
                            Assert.Contains("Внимание! Для корректной работы 'Точки доступа' не забудьте ввести ключ доступа! ", texts)
                            ' Column 2 of the zone grid holds the zone type, and zone 1's type
                            ' switches to typesZone(1) as soon as the dialog applies, with no
                            ' restart.
                            Assert.Equal(PrjConstants.typesZone(1), form.tableZones(2, 0).Value)
                            Dim pk = Config(form).sectionPK
                            ' зона 1 - "точка доступа" с контролем снятого ШС, реле 3 - за ней, 20 с открытой двери (код 1)
                            Assert.Equal(New Object() {1, 1UI, 0UI, 1UI, 1}, New Object() {CInt(pk.TYPES(0)), pk.MODE(7), pk.RELAY(2, 0), pk.RELAY(2, 1), CInt(pk.D5)})
                            ' Adds a key bound to zone 1, so that turning the access point off has
                            ' a key to delete. The empty sectionKey checked at the end proves that
                            ' deletion happened.
                            TestDb.Exec("INSERT INTO Ключи (ТипКлюча, ИД_КЛЮЧА, КодЗоны) VALUES (1, 'A1B2C3D4E5F6', @p0)", form.tableZones(0, 0).Value)
                            form = Ui.Restart()
                            Dim seen As New List(Of Object)
                            texts = Extra(form, Sub(f)
                                                    seen.AddRange({f.modePointAccess.Checked, f.timeFreeAccess.Text})
                                                    Ui.Press(f.btnChgTelDev)
                                                    Ui.Press(f.modePointAccess)
                                                    Ui.Press(f.btnOkTelDev)
                                                End Sub)
                            ' The access point and its 20-second open-door time were read back
                            ' from storage after the restart, not kept in memory.
                            Assert.Equal(New Object() {True, "20"}, seen.ToArray())
                            ' Turning the access point off raises no message, unlike turning it
                            ' on.
                            Assert.Empty(texts)
                            Assert.Equal(PrjConstants.typesZone(0), form.tableZones(2, 0).Value)
                            pk = Config(form).sectionPK
                            ' ключи точки доступа удалены
                            Assert.Equal(New Object() {0, 0UI, 10UI, 0UI, 0, 0}, New Object() {CInt(pk.TYPES(0)), pk.MODE(7), pk.RELAY(2, 0), pk.RELAY(2, 1), CInt(pk.D5), PrjConstants.configDateDevice.sectionKey.Length})
                        End Sub)
    End Sub

    <Fact>
    Public Sub DoubleRelaySetsRelays1To3ByTheZoneTypeAndBack()
        FromStart(True, Sub(form)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            Ui.Press(f.doubleRele)
                                            ' While double relay is checked, the access point
                                            ' cannot be chosen in the same edit.
                                            Assert.False(f.modePointAccess.Enabled)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            ' Double relay sets relays 1 to 3 to type 0 with mask &H1FF and leaves
                            ' relay 4 at type 14.
                            Assert.Equal(New UInteger() {0, &H1FF, 0, &H1FF, 0, &H1FF, 14, 0}, Relay(form))
                            ' This reads the shared configuration directly, relying on Relay
                            ' having just run the write.
                            Assert.Equal(1, CInt(PrjConstants.configDateDevice.sectionPK.logicDOUBLE))
                            form = Ui.Restart()
                            Dim seen As New List(Of Object)
                            Extra(form, Sub(f)
                                            seen.Add(f.doubleRele.Checked)
                                            Ui.Press(f.btnChgTelDev)
                                            Ui.Press(f.doubleRele)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            Assert.Equal(New Object() {True}, seen.ToArray())
                            ' Unchecking double relay restores the same relay values the defaults
                            ' tests expect.
                            Assert.Equal(New UInteger() {1, 0, 0, 0, 10, 0, 14, 0}, Relay(form))
                            Assert.Equal(0, CInt(PrjConstants.configDateDevice.sectionPK.logicDOUBLE))
                        End Sub)
    End Sub

    <Fact>
    Public Sub DefaultsPutTheParametersRelaysAndZone1Back()
        FromStart(True, Sub(form)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            ' These three changes set values the defaults must
                                            ' undo: a guard pause, the external RPS control, and
                                            ' the access point, which also retypes zone 1.
                                            f.pauseSetGuard.SelectedIndex = 3
                                            Ui.Press(f.ctrlExtRPS)
                                            Ui.Press(f.modePointAccess)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            form = Ui.Restart()
                            Extra(form, Sub(f)
                                            ' The defaults button alone does not store anything;
                                            ' the following "Применить" writes the defaults.
                                            Ui.Press(f.btnDefaultExtraDev)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            ' Restoring defaults also turns the access point off, so zone 1
                            ' returns to typesZone(0).
                            Assert.Equal(PrjConstants.typesZone(0), form.tableZones(2, 0).Value)
                            Assert.Equal(New UInteger() {1, 0, 0, 0, 10, 0, 14, 0}, Relay(form))
                            Dim pk = PrjConstants.configDateDevice.sectionPK
                            ' The expected defaults are D5 = 0, D2 = 3, D3 = 2, D4 = 0, D1 = 1,
                            ' and E1 and E2 both 0, with zone 1 type and MODE(7) at 0.
                            Assert.Equal(New Integer() {0, 0, 0, 3, 2, 0, 1, 0, 0}, New Integer() {pk.TYPES(0), pk.MODE(7), pk.D5, pk.D2, pk.D3, pk.D4, pk.D1, pk.E1, pk.E2})
                        End Sub)
    End Sub

    <Fact>
    Public Sub AlternativeLogicLocksRelays2And3AndNeedsThemFree()
        FromStart(True, Sub(form)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            Ui.Press(f.altLogicRele)
                                            ' Alternative logic excludes both double relay and the
                                            ' access point while it is checked.
                                            Assert.False(f.doubleRele.Enabled)
                                            Assert.False(f.modePointAccess.Enabled)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            ' The flag is read straight from the Приборы table, so this checks
                            ' storage rather than the form.
                            Assert.True(CBool(TestDb.Scalar("SELECT AlternLogicRele FROM Приборы")))
                            form = Ui.Restart()
                            Dim seen As New List(Of Object)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             seen.AddRange({r.cbZone1OnRele1.Enabled, r.cbZone1OnRele2.Enabled, r.cbZone1OnRele3.Enabled, r.btnDefaultRele2.Enabled, r.btnDefaultReleAll.Enabled})
                                         End Sub)
                            ' With alternative logic on, only relay 1 keeps its zone box. The
                            ' relay 2 and 3 boxes and the defaults buttons for relay 2 and for all
                            ' relays are locked.
                            Assert.Equal(New Object() {True, False, False, False, False}, seen.ToArray())
                            ' снимем её и закрепим зону 1 за реле 2 - логика недоступна
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            Ui.Press(f.altLogicRele)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             Ui.Press(r.cbZone1OnRele2)
                                             Ui.Press(r.btnOk)
                                         End Sub)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            ' Relay 2 now carries zone 1, so alternative logic
                                            ' cannot be turned on. The dialog is left without
                                            ' "Применить", so nothing more is stored.
                                            Assert.False(f.altLogicRele.Enabled)
                                        End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub RelaysShowAgainAfterARestartAndReachTheConfiguration()
        FromStart(True, Sub(form)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             ' Linking zone 1 to relay 2 and turning on distance
                                             ' control for relay 3 changes both relays' type
                                             ' labels.
                                             Ui.Press(r.cbZone1OnRele2)
                                             Ui.Press(r.distCtrlRele3)
                                             Ui.Press(r.btnOk)
                                         End Sub)
                            form = Ui.Restart()
                            Dim seen As New List(Of Object)
                            Relays(form, Sub(r) seen.AddRange({r.lbTypeRele1.Text, r.lbTypeRele2.Text, r.cbZone1OnRele2.Checked, r.lbTypeRele3.Text, r.distCtrlRele3.Checked, r.lbTypeRele4.Text}))
                            ' The type labels are compared with their leading space.
                            Assert.Equal(New Object() {" Пожар", " Тревога", True, " Дистанционное", True, " Оповещение"}, seen.ToArray())
                            ' Relay 2 keeps type 0 and gets mask 1 from zone 1, and relay 3
                            ' becomes type 20. Relays 1 and 4 keep their seeded values.
                            Assert.Equal(New UInteger() {1, 0, 0, 1, 20, 0, 14, 0}, Relay(form))
                            ' реле типа 11, как его записывает чтение конфигурации, остается 11 после "Изменить" - "Применить"
                            TestDb.Exec("UPDATE Приборы SET ТипРеле2 = 11, Реле2 = 0")
                            ' The dialog is opened again without a restart, so the label it shows
                            ' must come from the row just edited in the database.
                            Relays(form, Sub(r)
                                             seen.Add(r.lbTypeRele2.Text)
                                             Ui.Press(r.btnChange)
                                             Ui.Press(r.btnOk)
                                         End Sub)
                            seen.Add(CInt(TestDb.Scalar("SELECT ТипРеле2 FROM Приборы")))
                            ' Skip(6) drops the six values collected before the restart.
                            Assert.Equal(New Object() {" Альтерн. логика", 11}, seen.Skip(6).ToArray())
                        End Sub)
    End Sub

    <Fact>
    Public Sub RelayDefaultsOneOrAll()
        FromStart(True, Sub(form)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             ' zone 7 (hidden for this type, unused) is locked while zone 1 is linked and free again after
                                             For n = 1 To 4
                                                 ' The lambda below captures rele, a copy made in
                                                 ' each pass, instead of the loop variable.
                                                 Dim rele = n
                                                 ' Controls.Find searches child containers too (the
                                                 ' True argument) and the first match is taken. The
                                                 ' name is assembled, for example "cbZone7OnRele3".
                                                 Dim box = Function(z As Integer) DirectCast(r.Controls.Find("cbZone" & z & "OnRele" & rele, True)(0), CheckBox)
                                                 Ui.Press(box(1))
                                                 ' Linking zone 1 to a relay disables that relay's
                                                 ' zone 7 box, and unlinking enables it again. The
                                                 ' loop checks this for all four relays.
                                                 Assert.False(box(7).Enabled)
                                                 Ui.Press(box(1))
                                                 Assert.True(box(7).Enabled)
                                             Next
                                             Ui.Press(r.cbZone1OnRele1)
                                             Ui.Press(r.cbZone1OnRele4)
                                             Ui.Press(r.distCtrlRele2)
                                             Ui.Press(r.btnOk)
                                             Ui.Press(r.btnChange)
                                             ' Resetting relay 1 alone drops its zone 1 link,
                                             ' which is why its zone 7 box is enabled again before
                                             ' applying.
                                             Ui.Press(r.btnDefaultRele1)
                                             Assert.True(r.cbZone7OnRele1.Enabled)
                                             Ui.Press(r.btnOk)
                                         End Sub)
                            ' Relay 1 is back to type 1 with mask 0, relay 2 is type 20 from
                            ' distance control, relay 3 is unchanged at 10, and relay 4 is type 0
                            ' with mask 1 from zone 1.
                            Assert.Equal(New UInteger() {1, 0, 20, 0, 10, 0, 0, 1}, Relay(form))
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             Ui.Press(r.btnDefaultReleAll)
                                             Ui.Press(r.btnOk)
                                         End Sub)
                            ' Defaults for all relays give the same values as the defaults test
                            ' and the double relay reversal.
                            Assert.Equal(New UInteger() {1, 0, 0, 0, 10, 0, 14, 0}, Relay(form))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ARelayDialogLeftWithoutApplyingKeepsWhatDopolnitelnoApplied()
        FromStart(True, Sub(form)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             Ui.Press(r.distCtrlRele1)
                                             Ui.Press(r.btnOk)
                                         End Sub)
                            ' "Реле" после "Применить": закрыто сразу; "Изменить" - "Отменить"
                            For Each cancel In {False, True}
                                Extra(form, Sub(f)
                                                Ui.Press(f.btnChgTelDev)
                                                If cancel Then f.pauseAlarmZone.SelectedIndex = 0 Else f.pauseSetGuard.SelectedIndex = 2
                                                Ui.Press(f.btnOkTelDev)
                                                ' The explicit Of Reles is needed because this call
                                                ' is made inside the outer dialog, with f, not
                                                ' through the Relays helper.
                                                InDialog(Of Reles)(Sub() Ui.Press(f.btnRele), Sub(r)
                                                                                                   If cancel Then Ui.Press(r.btnChange) : Ui.Press(r.btnCancel)
                                                                                               End Sub)
                                            End Sub)
                            Next
                            Dim pk = Config(form).sectionPK
                            ' Distance control on relay 1 (type 20) survives both relay dialogs,
                            ' and D2 and D3 carry the pauses applied in the two passes.
                            Assert.Equal(New Integer() {20, 1, 3}, New Integer() {pk.RELAY(0, 0), pk.D2, pk.D3})
                        End Sub)
    End Sub

    <Fact>
    Public Sub TemperaturesShowAgainAfterARestartAndReachTheConfiguration()
        FromStart(False, Sub(form)
                             Temperatures(form, Sub(f)
                                                    Ui.Press(f.btnChange)
                                                    Ui.Press(f.isThermosensor1)
                                                    ' Negative limits are typed as plain text with a
                                                    ' minus sign.
                                                    f.limMinTemp1.Text = "-10"
                                                    f.limMaxTemp1.Text = "30"
                                                    Ui.Press(f.isThermosensor3)
                                                    f.limMinTemp3.Text = "5"
                                                    f.limMaxTemp3.Text = "7"
                                                    Ui.Press(f.isThermostabilisation)
                                                    Ui.Press(f.rbPeggingZone2)
                                                    f.thermostabilizationValue1.Text = "25"
                                                    ' temprDown1 is pressed once. After the restart
                                                    ' temprUp1 is the one visible and u4.isIncrease is
                                                    ' True, so the check ties these two together.
                                                    Ui.Press(f.temprDown1)
                                                    Ui.Press(f.btnOk)
                                                End Sub)
                             form = Ui.Restart()
                             Dim seen As New List(Of Object)
                             Temperatures(form, Sub(f) seen.AddRange({f.isThermosensor1.Checked, f.limMinTemp1.Text, f.limMaxTemp1.Text, f.isThermosensor2.Checked,
                                                                      f.isThermosensor3.Checked, f.limMinTemp3.Text, f.limMaxTemp3.Text,
                                                                      f.isThermostabilisation.Checked, f.rbPeggingZone2.Checked, f.thermostabilizationValue1.Text, f.temprUp1.Visible}))
                             Assert.Equal(New Object() {True, "-10", "30", False, True, "5", "7", True, True, "25", True}, seen.ToArray())
                             Dim u = Config(form).sectionGSM
                             ' u1 to u3 hold the per-sensor switches and limits, and u4 holds
                             ' thermostabilisation. Its numSens is 2, from the zone 2 radio
                             ' button.
                             Assert.Equal(New Object() {True, -10, 30, False, True, 5, 7, True, 2, 25, True},
                                          New Object() {u.u1.enabledParam, u.u1.thermMin, u.u1.thermMax, u.u2.enabledParam, u.u3.enabledParam, u.u3.thermMin, u.u3.thermMax,
                                                        u.u4.enabledParam, u.u4.numSens, u.u4.thermoStabil, u.u4.isIncrease})
                         End Sub)
    End Sub

    <Fact>
    Public Sub ThermostabilisationTakesRelay2AndTurnsOffDoubleRelay()
        FromStart(True, Sub(form)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            ' Double relay is turned on first so that turning on
                                            ' thermostabilisation has to switch it off.
                                            Ui.Press(f.doubleRele)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            Temperatures(form, Sub(f)
                                                   Ui.Press(f.btnChange)
                                                   Ui.Press(f.isThermostabilisation)
                                                   Ui.Press(f.btnOk)
                                               End Sub)
                            Dim seen As New List(Of Object)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             ' In relay 2's row, the thermostabilisation label is
                                             ' shown, distance control is hidden, and the zone box
                                             ' and both defaults buttons are locked.
                                             seen.AddRange({r.lbTypeRele2_2TermStab.Visible, r.distCtrlRele2.Visible, r.cbZone1OnRele2.Enabled, r.btnDefaultRele2.Enabled, r.btnDefaultReleAll.Enabled})
                                         End Sub)
                            Extra(form, Sub(f)
                                            seen.Add(f.doubleRele.Checked)
                                            Ui.Press(f.btnChgTelDev)
                                            seen.AddRange({f.doubleRele.Enabled, f.altLogicRele.Enabled})
                                        End Sub)
                            ' The last three values show double relay unchecked, and both double
                            ' relay and alternative logic disabled.
                            Assert.Equal(New Object() {True, False, False, False, False, False, False, False}, seen.ToArray())
                            ' Relay 2's mask drops to 0 while relays 1 and 3 keep the &H1FF set by
                            ' double relay.
                            Assert.Equal(New UInteger() {0, &H1FF, 0, 0, 0, &H1FF, 14, 0}, Relay(form))
                            ' The shared configuration was refreshed by the Relay call just above.
                            Assert.Equal(0, CInt(PrjConstants.configDateDevice.sectionPK.logicDOUBLE))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ALimitOutOfRangeOrNotANumberShowsTheMessageAndIsKeptInRange()
        FromStart(False, Sub(form)
                             Dim texts = Temperatures(form, Sub(f)
                                                                Ui.Press(f.btnChange)
                                                                Ui.Press(f.isThermosensor1)
                                                                Ui.Press(f.isThermosensor2)
                                                                ' Three bad entries in one edit: 150 is above the
                                                                ' maximum, "abc" is not a number, and -60 is below
                                                                ' the minimum. Each entry raises its own message.
                                                                f.limMaxTemp1.Text = "150"
                                                                f.limMinTemp1.Text = "abc"
                                                                f.limMinTemp2.Text = "-60"
                                                                Ui.Press(f.btnOk)
                                                            End Sub)
                             Assert.Contains("Внимание! Максимальное значение температуры = 99 градусов Цельсия!", texts)
                             Assert.Contains("Внимание! Минимальное значение температуры = -55 градусов Цельсия!", texts)
                             Assert.Contains("Внимание! Не верный формат числа. Числа допускаются целые. Допустимы отрицательные значения.", texts)
                             Dim u = Config(form).sectionGSM
                             ' The maximum is clamped to 99 and the minimum to -55. The
                             ' non-numeric minimum of sensor 1 and the untouched maximum of sensor
                             ' 2 are stored as 0.
                             Assert.Equal(New Integer() {0, 99, -55, 0}, New Integer() {u.u1.thermMin, u.u1.thermMax, u.u2.thermMin, u.u2.thermMax})
                             ' a box emptied to type a new number
                             Dim kept = 0
                             texts = Temperatures(form, Sub(f)
                                                            Ui.Press(f.btnChange)
                                                            ' An emptied box raises no message. While it is
                                                            ' empty, the track bar tbZone1TmprCtrlMax still
                                                            ' holds the earlier 99, which kept captures through
                                                            ' the closure.
                                                            f.limMaxTemp1.Text = ""
                                                            kept = f.tbZone1TmprCtrlMax.Value
                                                            f.limMaxTemp1.Text = "30"
                                                            Ui.Press(f.btnOk)
                                                        End Sub)
                             Assert.Empty(texts)
                             ' After typing 30, the new value replaces 99 in the configuration.
                             Assert.Equal(New Integer() {99, 30}, New Integer() {kept, Config(form).sectionGSM.u1.thermMax})
                         End Sub)
    End Sub

    <Fact>
    Public Sub CancelOrClosingEachDialogChangesNothing()
        FromStart(True, Sub(form)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            Ui.Press(f.btnOkTelDev)
                                        End Sub)
                            ' The database file is snapshotted after one applied edit. Every
                            ' cancel and close below must leave it byte for byte the same.
                            Dim before = File.ReadAllBytes(TestDb.FilePath)
                            ' закрыто без кнопок после "Применить" другого окна
                            Temperatures(form, Sub(f)
                                               End Sub)
                            Dim seen As New List(Of Object)
                            Extra(form, Sub(f)
                                            Ui.Press(f.btnChgTelDev)
                                            f.pauseSetGuard.SelectedIndex = 0
                                            Ui.Press(f.modePointAccess)
                                            Ui.Press(f.chkExtChainsOpovshl)
                                            Ui.Press(f.btnCancelExtraDev)
                                            ' Read after "Отменить", these show the dialog's
                                            ' values put back: pause index 3, access point off,
                                            ' open-door index 3, external chains off.
                                            seen.AddRange({f.pauseSetGuard.SelectedIndex, f.modePointAccess.Checked, f.timeFreeAccess.SelectedIndex, f.chkExtChainsOpovshl.Checked})
                                        End Sub)
                            Relays(form, Sub(r)
                                             Ui.Press(r.btnChange)
                                             Ui.Press(r.cbZone1OnRele1)
                                             Ui.Press(r.distCtrlRele3)
                                             Ui.Press(r.btnCancel)
                                             ' After cancelling, relay 1 shows the " Пожар" label
                                             ' again and relay 3 shows " Неисправность" with
                                             ' distance control unchecked.
                                             seen.AddRange({r.cbZone1OnRele1.Checked, r.lbTypeRele1.Text, r.distCtrlRele3.Checked, r.lbTypeRele3.Text})
                                         End Sub)
                            Temperatures(form, Sub(f)
                                                   Ui.Press(f.btnChange)
                                                   Ui.Press(f.isThermosensor1)
                                                   f.limMaxTemp1.Text = "40"
                                                   Ui.Press(f.isThermostabilisation)
                                                   Ui.Press(f.temprDown1)
                                                   Ui.Press(f.btnCancel)
                                                   ' After cancelling, sensor 1 is unchecked, its
                                                   ' maximum is back to "0", and temprUp1 is hidden
                                                   ' again.
                                                   seen.AddRange({f.isThermosensor1.Checked, f.limMaxTemp1.Text, f.temprUp1.Visible})
                                               End Sub)
                            Assert.Equal(New Object() {3, False, 3, False, False, " Пожар", False, " Неисправность", False, "0", False}, seen.ToArray())
                            ' Comparing raw bytes means a cancel must not rewrite even unchanged
                            ' values.
                            Assert.Equal(before, File.ReadAllBytes(TestDb.FilePath))
                        End Sub)
    End Sub
End Class
