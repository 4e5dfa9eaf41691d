''' <summary>
''' Starts the program against databases seeded through its own data layer and checks what the main
''' form shows and enables at start. Seed.Fresh builds each database before Ui.WithProgram opens the
''' main form on the UI thread, so the data is in place when the form loads. The version test
''' instead creates a database marked "1.9" and runs the program through ChildProcess.Run. It then
''' checks the printed message and the exit code.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormShowsTheDevicesAndTheFirstDevicesPhonesPartitionsAndZones()
        Seed.Fresh(Sub(data, first)
                       Seed.Device(data, 2, "34", "+7 900-000-00-01")
                       ' The first device's first phone and first partition get known values. The
                       ' form's phone column 3 should show "S", the first character of the flags
                       ' given here.
                       Dim phoneRows = data.GetAllRecTablTelCalls(CStr(first))
                       data.UpdateTelCallsToDB(CUInt(phoneRows(0, 0)), 1, "+7 911-111-11-11", "79111111111", "SVW-----".ToCharArray(), False, "", "0")
                       data.UpdateDivisToDB(CUInt(data.GetDivisions(CStr(first))(0, 0)), 0, "Склад")
                   End Sub)
        Ui.WithProgram(Sub(form)
                           ' The path field is read by reflection and passed through GetFullPath,
                           ' so a relative path from the program compares equal to
                           ' TestDb.FilePath.
                           Assert.Equal(TestDb.FilePath, Path.GetFullPath(CStr(Ui.Field(form, "pathToDBS"))))
                           Assert.Equal(2, form.tableAllDevices.Rows.Count)
                           Assert.Equal("12", form.tableAllDevices(3, 0).Value)
                           Assert.Equal("34", form.tableAllDevices(3, 1).Value)
                           Assert.Equal("+7 911-111-11-11", form.tableTel_GrpEvents(2, 0).Value)
                           Assert.Equal("S", form.tableTel_GrpEvents(3, 0).Value)
                           Assert.Equal("Склад", form.tableDivisions(3, 0).Value)
                           ' InsertNewZones gives the first device six zone rows, and a fresh zone
                           ' shows the type name typesZone(4).
                           Assert.Equal(6, form.tableZones.Rows.Count)
                           Assert.Equal(AllaLin.PrjConstants.typesZone(4), form.tableZones(2, 0).Value)
                       End Sub)
    End Sub

    <Fact>
    Public Sub WithNoDevicesOnlyNewIsEnabled()
        TestDb.Create()
        Ui.WithProgram(Sub(form)
                           ' With an empty device table, only the button for a new device is
                           ' enabled.
                           Assert.Equal(0, form.tableAllDevices.Rows.Count)
                           Assert.True(form.newDevice.Enabled)
                           Assert.False(form.btnChgDevice.Enabled)
                           Assert.False(form.btnDelDevice.Enabled)
                           Assert.False(form.btnExtraDevices.Enabled)
                       End Sub)
    End Sub

    <Fact>
    Public Sub ADatabaseOfAnotherVersionMakesTheProgramSaySoAndEnd()
        TestDb.Create("1.9")
        Dim exitCode As Integer
        Dim output = ChildProcess.Run(exitCode)
        Assert.Contains("Версия БД не соответсвует заданной! Работа приложения прекращается!", output)
        ' The program reports the version mismatch yet still ends with exit code 0.
        Assert.Equal(0, exitCode)
    End Sub
End Class
