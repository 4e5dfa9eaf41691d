''' <summary>
''' Configuration presets: the seven items of "Конфигурации" and their toolbar twins.
''' </summary>
Public Class PresetTests
    ''' <summary>Zones "type, partition № or -, /, tactic flags (bit k = column k)", partitions
    ''' "type:PART", relays "type:mask", DOUBLE and the number of keys of the device.</summary>
    Private Shared Function State(ByVal code As UInteger) As String
        ' Builds one line with three parts joined by " | ": zones, partitions, then relays with
        ' the DOUBLE flag, followed by " K" and the device's key count. Each zone shows its type,
        ' its partition's ordinal or "-" when the LEFT JOIN finds no partition, then the sum of
        ' its tactic flags. For example, "3-/32" is a type-3 zone with no partition and only
        ' Т_ШПНС set (bit 5, 32). Each flag comparison gives 0 or 1 in SQLite, so each flag adds
        ' its weight at most once.
        Return CStr(TestDb.Scalar(
            "SELECT (SELECT group_concat(s, ' ') FROM (SELECT z.ТипЗоны || COALESCE(r.ПорядковыйНомер, '-') || '/' || ((z.Т_РазрешЗадерНаВыхВход <> 0) + 2 * (z.Т_ЗадержНаВыход <> 0) +" &
            " 4 * (z.Т_ТихаяТревога <> 0) + 8 * (z.Т_ТревожКнопка <> 0) + 16 * (z.Т_Автовзятие <> 0) + 32 * (z.Т_ШПНС <> 0) + 64 * (z.Т_Круглосуточно <> 0) +" &
            " 128 * (z.Т_КонтрольСнятогоШС <> 0) + 256 * (z.Т_НеиспрВТС <> 0)) AS s FROM Зоны z LEFT JOIN Разделы r ON r.КодРаздела = z.КодРаздела AND r.КодПрибора = z.КодПрибора" &
            " WHERE z.КодПрибора = @p0 ORDER BY z.ПорядковыйНомер))" &
            " || ' | ' || (SELECT group_concat(s, ' ') FROM (SELECT ТипРаздела || ':' || PART AS s FROM Разделы WHERE КодПрибора = @p0 ORDER BY ПорядковыйНомер))" &
            " || ' | ' || (SELECT ТипРеле1 || ':' || Реле1 || ' ' || ТипРеле2 || ':' || Реле2 || ' ' || ТипРеле3 || ':' || Реле3 || ' ' || ТипРеле4 || ':' || Реле4 || ' D' || (Double <> 0) FROM Приборы WHERE КодПРИБОРА = @p0)" &
            " || ' K' || (SELECT count(*) FROM Ключи WHERE КодЗоны IN (SELECT КодЗоны FROM Зоны WHERE КодПрибора = @p0))", code))
    End Function

    ''' <summary>A device with a key on zone 1; returns its code.</summary>
    Private Shared Function SeedOne() As UInteger
        ' Seed.Fresh recreates the whole database, so each call starts from a single device.
        Dim code = Seed.Fresh()
        ' Every preset's expected state ends in K0, so this key checks that applying a preset
        ' removes the device's keys.
        TestDb.Exec("INSERT INTO Ключи (НомерКлючаВСистеме, ИД_КЛЮЧА, КодЗоны) SELECT 1, '1A2B3C4D5E6F', КодЗоны FROM Зоны WHERE ПорядковыйНомер = 1")
        Return code
    End Function

    ''' <summary>Opens the menu as a user does (its MouseDown sets which items are enabled) and clicks item n.</summary>
    Private Shared Sub Choose(ByVal menu As ToolStripMenuItem, ByVal n As Integer)
        ' Items that MouseDown leaves disabled would not react to PerformClick, so the menu is
        ' opened first and the assert reports the item's text if it is still disabled.
        Ui.Invoke(menu, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Dim item = menu.DropDownItems(n - 1)
        Assert.True(item.Enabled, item.Text)
        item.PerformClick()
        ' Lets the Dialogs timer answer the message boxes that the click opens.
        Ui.Pump()
    End Sub

    <Theory>
    <InlineData(1, False, "0-/1 3-/32 01/0 01/0 01/0 2-/0 | 0:28 4:0 4:0 4:0 | 13:2 20:0 10:0 14:0 D0 K0")>
    <InlineData(2, True, "0-/1 0-/0 0-/0 0-/0 3-/32 2-/0 | 4:0 4:0 4:0 4:0 | 1:32 0:15 13:16 14:0 D0 K0")>
    <InlineData(3, False, "0-/1 0-/0 01/0 01/0 01/0 0-/0 | 4:0 4:0 4:0 4:0 | 0:511 0:511 0:511 14:0 D1 K0")>
    <InlineData(4, True, "21/0 21/0 21/0 21/0 21/0 21/0 | 2:63 4:0 4:0 4:0 | 1:63 0:0 10:0 14:0 D0 K0")>
    <InlineData(5, True, "01/1 01/0 01/0 01/0 01/0 01/0 | 0:63 4:0 4:0 4:0 | 1:0 0:63 10:0 14:0 D0 K0")>
    <InlineData(6, True, "01/1 01/0 01/0 01/0 01/0 21/0 | 0:63 4:0 4:0 4:0 | 1:32 0:31 10:0 14:0 D0 K0")>
    <InlineData(7, True, "01/1 01/0 01/0 01/0 01/0 31/32 | 0:31 4:0 4:0 4:0 | 1:0 0:0 13:32 14:0 D0 K0")>
    Public Sub PresetFromTheMenuAndFromTheToolbarStaysAfterARestart(ByVal n As Integer, ByVal coloured As Boolean, ByVal expected As String)
        ' Reseeding on each pass gives the toolbar the same starting state as the menu.
        For Each fromToolbar In {False, True}
            Dim code = SeedOne()
            Ui.WithProgram(Sub(form)
                               ' The preset question ending "Установить её?" gets Yes and anything
                               ' else OK, so two texts are expected: the question, then the
                               ' confirmation.
                               Using d As New Dialogs(Function(text) If(text.EndsWith("Установить её?"), DialogResult.Yes, DialogResult.OK))
                                   Choose(If(fromToolbar, form.ToolStripMenuItem1, form.ВыборТактикиToolStripMenuItem), n)
                                   Assert.Equal(2, d.Texts.Count)
                                   Assert.StartsWith("Установлена конфигурация прибора", d.Texts(1))
                               End Using
                               ' In the coloured cases the chosen menu item turns MistyRose. The
                               ' test at the end shows unchosen items staying MediumSeaGreen.
                               If coloured Then Assert.Equal(Drawing.Color.MistyRose, form.ВыборТактикиToolStripMenuItem.DropDownItems(n - 1).BackColor)
                               ' After a restart the grid can only show what was stored, not what
                               ' was left in memory.
                               form = Ui.Restart()
                               ' Takes the first character of each of the six zone tokens as the
                               ' type index; "3-/32" gives typesZone(3). This relies on zone types
                               ' being single digits.
                               Dim zones = expected.Split(" "c).Take(6).Select(Function(z) AllaLin.PrjConstants.typesZone(Val(z(0))))
                               Assert.Equal(zones, form.tableZones.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
                           End Sub)
            ' Runs after WithProgram has closed the form, so it reads only what was saved.
            Assert.Equal(expected, State(code))
        Next
    End Sub

    <Fact>
    Public Sub NoAtThePresetsQuestionChangesNothing()
        Dim code = SeedOne()
        ' Snapshot taken before any menu is touched.
        Dim before = State(code)
        Ui.WithProgram(Sub(form)
                           Using d As New Dialogs(Function(text) DialogResult.No)
                               ' Seven presets in two menus give fourteen questions, all answered
                               ' No.
                               For n = 1 To 7
                                   Choose(form.ВыборТактикиToolStripMenuItem, n)
                                   Choose(form.ToolStripMenuItem1, n)
                               Next
                               Assert.All(form.ВыборТактикиToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem), Sub(i) Assert.Equal(Drawing.Color.MediumSeaGreen, i.BackColor))
                               Assert.Equal(14, d.Texts.Count)
                               Assert.All(d.Texts, Sub(text) Assert.EndsWith("Установить её?", text))
                           End Using
                       End Sub)
        Assert.Equal(before, State(code))
    End Sub
End Class
