''' <summary>
''' Program settings ("Вид программы"), the about box, the copy of the database, exit and closing the
''' main window.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' The copy target sits next to the tests' database in DB_VGSM2019. The tests delete or
    ''' overwrite it first, so a copy left from an earlier run cannot satisfy their checks.
    ''' </summary>
    Private Shared ReadOnly CopyPath As String = Path.Combine(TestDb.Root, "DB_VGSM2019", "copy.vdb")

    ''' <summary>
    ''' Seed.Fresh makes device 1 with number "12", and the setup adds device 2 with number "34".
    ''' DeviceNumbers later expects exactly {"12", "34"} from the first two rows.
    ''' </summary>
    Private Shared Sub SeedTwoDevices()
        Seed.Fresh(Sub(data, code) Seed.Device(data, 2, "34", "+7 900-000-00-01"))
    End Sub

    ''' <summary>Leaves about that many bytes of free pages in the database file, as a database grown by use.</summary>
    Private Shared Sub Grow(ByVal bytes As Integer)
        ' The blob fills pages that the DROP frees again, but the file keeps its length. The exit
        ' tests measure that length before and after the program runs.
        TestDb.Exec("CREATE TABLE Заполнение (x); INSERT INTO Заполнение VALUES (zeroblob(@p0)); DROP TABLE Заполнение", bytes)
    End Sub

    <Fact>
    Public Sub ViewSettingsShowAndHideTheZoneNameAndParameterColumns()
        SeedTwoDevices()
        ' Zone 1 gets type 0 and the SMS text 'Окно', so the parameter column has a known value to
        ' find ("SMS: Окно.").
        TestDb.Exec("UPDATE Зоны SET ТипЗоны = 0, SMS = 'Окно' WHERE ПорядковыйНомер = 1")
        Ui.WithProgram(Sub(form)
                           Assert.False(form.tableZones.Columns(3).Visible)
                           Assert.False(form.tableZones.Columns(4).Visible)
                           ' Both menu entries open the same settings form, and each press flips
                           ' the two boxes. The first pass shows the name and parameter columns,
                           ' and the second pass hides them again, which the checks after the loop
                           ' confirm.
                           For Each item In {form.menuImagePro, form.ВидПрограммыToolStripMenuItem}
                               Ui.Settings(item, Function(f) {f.chbIsColmnNames, f.chbIsColmnParmtrs})
                               If item Is form.menuImagePro Then
                                   Assert.True(form.tableZones.Columns(3).Visible)
                                   Assert.True(form.tableZones.Columns(4).Visible)
                                   Assert.Equal("Имя зоны", form.tableZones(3, 0).Value)
                                   Assert.Contains("SMS: Окно.", CStr(form.tableZones(4, 0).Value))
                               End If
                           Next
                           Assert.False(form.tableZones.Columns(3).Visible)
                           Assert.False(form.tableZones.Columns(4).Visible)
                       End Sub)
    End Sub

    <Fact>
    Public Sub ViewSettingsKeepTheTablesVisibleByHeightAndByWidthOnlyWhenChosen()
        SeedTwoDevices()
        Ui.WithProgram(Sub(form)
                           ' fitted is the splitter position the program chose when it started.
                           ' After the user moves it 40 pixels, pressing OK with the boxes
                           ' untouched must put it back.
                           Dim fitted = form.SplitVtlDevice.SplitterDistance
                           form.SplitVtlDevice.SplitterDistance = fitted + 40
                           Dim phonesWidth = form.SplitHztDevZone.SplitterDistance
                           Ui.Settings(form.menuImagePro, Function(f) {})
                           Assert.Equal(fitted, form.SplitVtlDevice.SplitterDistance)
                           Assert.Equal(phonesWidth, form.SplitHztDevZone.SplitterDistance)
                           form.SplitVtlDevice.SplitterDistance = fitted + 40
                           ' After both boxes are pressed, OK leaves the moved splitter where the
                           ' user put it.
                           Ui.Settings(form.menuImagePro, Function(f) {f.cbAllTablesAlwaysVisible, f.cbAllTablesAlwaysVisibleHz})
                           Assert.Equal(fitted + 40, form.SplitVtlDevice.SplitterDistance)
                           ' the phone grid shows its fixed columns and its Fill columns at their minimum
                           Dim t = form.tableTel_GrpEvents
                           ' Width needed by the phone grid: each visible column counts its Width,
                           ' and a Fill column counts its MinimumWidth instead. For example, a
                           ' 40-pixel fixed column plus a Fill column with MinimumWidth 60 gives
                           ' 100. With a 17-pixel scrollbar, the grid must be 100 + 17 + 2 = 119
                           ' wide.
                           Dim needed = t.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).
                               Sum(Function(c) If(c.InheritedAutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, c.MinimumWidth, c.Width))
                           Assert.Equal(needed + SystemInformation.VerticalScrollBarWidth + 2, t.Width)
                           phonesWidth = form.SplitHztDevZone.SplitterDistance
                           ' Reopening the settings without pressing anything keeps the width
                           ' chosen for the phone grid.
                           Ui.Settings(form.menuImagePro, Function(f) {})
                           Assert.Equal(phonesWidth, form.SplitHztDevZone.SplitterDistance)
                       End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsTitleVersionAndDescriptionAndCloses()
        TestDb.Create()
        Ui.WithProgram(Sub(form)
                           ' The Dialogs timer runs while PerformClick holds the modal about box,
                           ' so the callback reads the labels while the box is shown. It keeps the
                           ' form so the test can check afterwards that OK hid it.
                           Dim about As AllaLin.fAbout = Nothing
                           Dim texts As String() = Nothing
                           Using d = New Dialogs().OnForm(Of AllaLin.fAbout)(Sub(f)
                                                                                 about = f
                                                                                 texts = {f.lbTitle.Text, f.lbVersion.Text, f.lbDescription.Text}
                                                                                 Ui.Press(f.btnOk)
                                                                             End Sub)
                               form.ОПрограммеToolStripMenuItem.PerformClick()
                           End Using
                           Assert.Equal({"КОНФИГУРАТОР", "Версия 2.0.0.0", "Программа конфигурирования прибора охранной сигнализации"}, texts)
                           Assert.False(about.Visible)
                       End Sub)
    End Sub

    ''' <summary>Runs "Копия (резервирование) БД" to fileName (Nothing: the path dialog cancelled).</summary>
    Private Shared Function CopyDb(ByVal form As AllaLin.mainFormVS, ByVal fileName As String, Optional ByVal replace As DialogResult = DialogResult.Yes) As List(Of String)
        ' Every message box is answered Yes, except the one asking "Все равно удалить", which gets
        ' replace. FileDialogs types fileName into the path dialog, or presses Cancel when it is
        ' Nothing. The returned texts are in the order the boxes appeared.
        Using d As New Dialogs(Function(text) If(text.Contains("Все равно удалить"), replace, DialogResult.Yes)), f As New FileDialogs(fileName)
            form.КопияБДToolStripMenuItem.PerformClick()
            Return d.Texts
        End Using
    End Function

    Private Shared Function DeviceNumbers(ByVal dbPath As String) As String()
        ' Reads the file through the program's own data layer with the same connection string
        ' Seed.Db uses. Column 3 of the first two device rows holds the device numbers.
        Dim data As New AllaLin.workWithDB("Provider= Microsoft.Jet.OLEDB.4.0; Data Source=" & dbPath)
        Dim devices = data.GetAllRecTablDev()
        data.CloseConnectToDB()
        Return {devices(3, 0), devices(3, 1)}
    End Function

    <Fact>
    Public Sub ACopyOfTheDatabaseOpensWithTheSameDevices()
        SeedTwoDevices()
        ' Without the delete, a copy from an earlier run could be reported or read instead of a
        ' new one.
        File.Delete(CopyPath)
        Ui.WithProgram(Sub(form)
                           Assert.Contains("Копирование базы ('" & CopyPath & "') выполнено успешно!", CopyDb(form, CopyPath))
                           Assert.Equal({"12", "34"}, DeviceNumbers(CopyPath))
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheCopyReplacesAnExistingFileOnlyWhenTheUserAgreesAndFallsBackToTheDefaultPath()
        SeedTwoDevices()
        ' The existing file's known text shows whether refusing the replacement left it untouched.
        File.WriteAllText(CopyPath, "старая копия")
        ' When the path dialog is cancelled, the copy goes to ZalrariaGSM.tmp beside the database.
        ' The Finally removes it so later runs start without it.
        Dim defaultPath = Path.Combine(TestDb.Root, "DB_VGSM2019", "ZalrariaGSM.tmp")
        File.Delete(defaultPath)
        Try
            Ui.WithProgram(Sub(form)
                               Assert.Contains("Копирование базы прервано пользователем!", CopyDb(form, CopyPath, DialogResult.No))
                               Assert.Equal("старая копия", File.ReadAllText(CopyPath))
                               ' Answering Yes this time replaces the old text with a real copy
                               ' holding both devices.
                               CopyDb(form, CopyPath)
                               Assert.Equal({"12", "34"}, DeviceNumbers(CopyPath))
                               CopyDb(form, Nothing)
                               Assert.Equal({"12", "34"}, DeviceNumbers(defaultPath))
                           End Sub)
        Finally
            File.Delete(defaultPath)
        End Try
    End Sub

    ''' <summary>
    ''' PressExit and CloseWindow are public and shared so the theory can name them and pass them,
    ''' with the type's full name, to ChildProcess.Run.
    ''' </summary>
    Public Shared Sub PressExit(ByVal form As AllaLin.mainFormVS)
        form.ВыходToolStripMenuItem.PerformClick()
    End Sub

    Public Shared Sub CloseWindow(ByVal form As AllaLin.mainFormVS)
        form.Close()
    End Sub

    <Theory>
    <InlineData("PressExit")>
    <InlineData("CloseWindow")>
    Public Sub ADatabaseOverTheLimitIsCompactedOnExitAndKeepsItsDevices(ByVal action As String)
        SeedTwoDevices()
        Grow(2000000)
        Dim grown = New FileInfo(TestDb.FilePath).Length
        Dim exitCode As Integer
        ChildProcess.Run(exitCode, GetType(ProgramTests).FullName, action)
        Assert.Equal(0, exitCode)
        ' The file must shrink by at least the grown bytes and not be empty. For example, if grown
        ' is 2,100,000, the length must fall between 1 and 100,000.
        Assert.InRange(New FileInfo(TestDb.FilePath).Length, 1, grown - 2000000)
        Assert.Equal({"12", "34"}, DeviceNumbers(TestDb.FilePath))
    End Sub

    <Fact>
    Public Sub ADatabaseUnderTheLimitIsLeftAsItIsWhenTheWindowCloses()
        SeedTwoDevices()
        ' 700,000 free bytes does not make the program compact the file, so closing the window
        ' leaves the length unchanged.
        Grow(700000)
        Dim size = New FileInfo(TestDb.FilePath).Length
        Ui.WithProgram(Sub(form) form.Close())
        Assert.Equal(size, New FileInfo(TestDb.FilePath).Length)
    End Sub
End Class
