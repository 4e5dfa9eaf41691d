' Applies a fixed device preset to whichever device row is selected in tableAllDevices.
' CntrlHeatProtectFlooding fills configDateDevice.sectionPK with constant arrays and bytes, clears
' sectionKey, writes per-input enable and bypass flags to the database for that device number, and
' then calls CalckTactic. The menu item and its toolbar icon share one handler that runs this
' preset with a confirmation prompt. A second handler does the same for ReliableGuard.
Imports AllaLin.PrjConstants


Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

#Region "Функции алгоритмов работы программного обеспечения для контроллера"

    'Конфигурация прибора Управление теплом, защита от затопления
    Private Sub CntrlHeatProtectFlooding(ByVal isOutMassege As Boolean)
        Dim currentNumDevice As Integer
        Dim typesPK() As Byte
        Dim mode() As UInt32
        Dim part() As UInt32
        Dim relay(,) As UInt32
        Dim d5, logicDOUBLE As Byte
        Dim msgBoxResult As Integer
        Dim enDiscrIn() As Boolean     '0-Пожар, 1-Тамper, 2-Дверь, 3-Люк, 4-Комб
        Dim enBypass() As Integer      '0-ОЗ, 1-СВП, 2-Дверь, 3-Люк, 4-Комб
        ' Both this read and the device number read need a current row; if CurrentRow is Nothing,
        ' accessing .Index throws.
        Dim nameItem As String = tableAllDevices(2, tableAllDevices.CurrentRow.Index).Value
        Dim defTactic As String = "" 'код по умолчанию тактики
        'Запоминаем выбранное имя прибора в таблице

        typesPK = {0, 3, 0, 0, 0, 2}
        mode = {1, 0, 0, 0, 0, 2, 0, 0, 0}
        part = {28, 0, 0, 0}
        Dim group_4() As String = {" ", " ", " ", " "}
        Dim timer_5() As UInt32 = {0, 4, 4, 4}
        relay = {{13, 2}, {20, 0}, {10, 0}, {14, 0}}
        d5 = 0
        logicDOUBLE = 0
        currentNumDevice = tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value

        ' With isOutMassege False there is no prompt. Answering No leaves the configuration and
        ' the database untouched, because the exit comes before any assignment.
        If isOutMassege Then
            msgBoxResult = MsgBox("Выбрана конфигурация прибора: 'Управление теплом, защита от затопления'. Установить её?", MsgBoxStyle.YesNo, "Выбор конфигурации")
            If msgBoxResult = Microsoft.VisualBasic.MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        'заносим выбранные значения тактики в область приложения
        configDateDevice.sectionPK.TYPES = typesPK
        configDateDevice.sectionPK.MODE = mode
        configDateDevice.sectionPK.PART = part
        configDateDevice.sectionPK.RELAY = relay
        configDateDevice.sectionPK.D5 = d5
        configDateDevice.sectionPK.D2 = 3
        configDateDevice.sectionPK.D3 = 2
        configDateDevice.sectionPK.D4 = 0
        configDateDevice.sectionPK.D1 = 1
        configDateDevice.sectionPK.logicDOUBLE = logicDOUBLE
        ' This preset carries no key section.
        configDateDevice.sectionKey = Nothing
        enDiscrIn = {False, False, False, True, True}
        enBypass = {0, 0, 0, 0, 0, 0, 0, 0}
        ' These lines set the same input flags as the initializer above. The effective bypass
        ' values are 1 at index 0, 23 at index 7 and 0 everywhere else.
        enDiscrIn(0) = False : enBypass(0) = 1 'Пожар
        enDiscrIn(1) = False : enBypass(1) = 0 'Тамper
        enDiscrIn(2) = False : enBypass(2) = 0 'Дверь
        enDiscrIn(3) = True : enBypass(3) = 0 'Люк
        enDiscrIn(4) = True : enBypass(4) = 0 'Комб
        enBypass(5) = 0 : enBypass(6) = 0 : enBypass(7) = 23

        'Запись в БД
        dataIO_DB.UpdateDeviceTemperatures(currentNumDevice, enDiscrIn, enBypass)
        ' Four blank group names and timers {0, 4, 4, 4} are passed with 1.
        CalckTactic(group_4, timer_5, 1)

        ' This is shown on every completed run, including silent ones.
        MsgBox("Установлена конфигурация прибора: 'Управление теплом, защита от затопления'.", MsgBoxStyle.OkOnly, "Выбор конфигурации")

    End Sub

#End Region

#Region "Обработка событий пунктов выпадающего меню конфигураций"

#Region " ' К О Н Ф И Г У Р А Ц И И   П Р И Б О Р О В "

    ''' <summary>
    ''' Also handles iconHeatProtectFlooding.Click, so that toolbar icon applies this same preset.
    ''' </summary>
    Private Sub УправТеплЗащЗатоплToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles УправТеплЗащЗатоплToolStripMenuItem.Click, iconHeatProtectFlooding.Click
        ' True makes the user confirm before the preset is applied.
        CntrlHeatProtectFlooding(True)
    End Sub

    'Надежная охрана: пункт меню и значок панели инструментов
    Private Sub НадежнаяОхранаToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles НадежнаяОхранаToolStripMenuItem.Click, reliableProtection.Click
        ' Same pattern as above: the menu item and the icon both run ReliableGuard with
        ' confirmation.
        ReliableGuard(True)
    End Sub
#End Region

#End Region


End Class
