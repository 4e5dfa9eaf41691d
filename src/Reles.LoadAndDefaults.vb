' Loads, shows and edits the relay setup of the device selected in the main form's device table.
' Zone types and relay types are read from the database through workWithDB. Each relay's zone
' bitmask is decoded into typesZonesOnRele and drawn on labels and on per-relay zone checkboxes.
' The form-level arrays typesRele, typesZones, typesZonesOnRele and enabledZoneOnRele are filled
' in Reles_Load and then read by the reset routines, the remote-control handlers and
' BtnChange_Click. Access-point mode locks relay 3, alternative logic locks relays 2 and 3, and
' thermostabilisation locks relay 2. These locks are applied at load and again when
' BtnChange_Click snapshots the state and switches the form into edit mode.
Imports System.Data.OleDb

Partial Public Class Reles
    Inherits System.Windows.Forms.Form

#Region "Form Load"

    ''' <summary>
    ''' The steps run in a fixed order: mode flags, device code, zone labels, relay labels, mask
    ''' decoding, access point, column visibility, alternative logic, thermostabilisation. Later
    ''' steps overwrite enable states set by earlier ones. For example, the thermostabilisation
    ''' branch disables relay 2's zone checkboxes even if the mask step has just enabled some of
    ''' them.
    ''' </summary>
    Private Sub Reles_Load(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles MyBase.Load

        Dim reColor As Drawing.Color
        Dim reZone  As String = ""

        'Проверка на "Точка доступа"
        If ((checkPointAccess) Or (isAltLogicRele)) Then
            ' The flag is kept apart from the button because BtnChange_Click re-enables the
            ' default-all button only when this flag is True.
            isBtnDefaultReleAll_Enabled = False
            btnDefaultReleAll.Enabled = False

        Else
            isBtnDefaultReleAll_Enabled = True
        End If

        ' Column 0 of the selected row holds the device code, which is the key for every database
        ' read below. If the table has no current row, CurrentRow is Nothing and this line throws.
        codeDevice = mainFormVS.tableAllDevices.Item(0, _
                                                     mainFormVS.tableAllDevices.CurrentRow.Index()).Value

        ' Фиксируем состояния зон
        dataIO_DB = New workWithDB(connProviderConfig)
        ' SetEnabledZoneOnRele reads typesZones at indices 0 to 8, so the returned array needs
        ' nine entries, even though only six zone labels are filled here.
        typesZones = dataIO_DB.GetTypeZones(codeDevice)
        ' One label is filled per zone type. Codes 0, 1 and 6 are all shown as guard zones in
        ' green, and code 4 also blocks the unused zone.
        For n = 0 To 5 Step 1
            Select Case typesZones(n)
                Case 0, 1, 6
                    reColor = Color.Green
                    reZone = "Охр"
                Case 2
                    reColor = Color.Red
                    reZone = "Пож"
                Case 3
                    reColor = Color.Blue
                    reZone = "Техн"
                Case 4
                    reColor = Color.LightGray
                    reZone = "Неисп"

                    ' Зона не используется
                    blockNotUseZone(n)
                Case Else
            End Select
            Select Case n
                Case 0
                    lbTypeZone1.Text = reZone
                    lbTypeZone1.ForeColor = reColor
                Case 1
                    lbTypeZone2.Text = reZone
                    lbTypeZone2.ForeColor = reColor
                Case 2
                    lbTypeZone3.Text = reZone
                    lbTypeZone3.ForeColor = reColor
                Case 3
                    lbTypeZone4.Text = reZone
                    lbTypeZone4.ForeColor = reColor
                Case 4
                    lbTypeZone5.Text = reZone
                    lbTypeZone5.ForeColor = reColor
                Case 5
                    lbTypeZone6.Text = reZone
                    lbTypeZone6.ForeColor = reColor
                Case 6
                    lbTypeZone7.Text = reZone
                    lbTypeZone7.ForeColor = reColor
                Case 7
                    lbTypeZone8.Text = reZone
                    lbTypeZone8.ForeColor = reColor
                Case 8
                    lbTypeZone9.Text = reZone
                    lbTypeZone9.ForeColor = reColor
                Case Else
            End Select
        Next

        ' Фиксируем состояние реле
        Try
            ' typesRele is two-dimensional. Row 0 holds each relay's type code and row 1 its zone
            ' bitmask, as the loops below read them. On an exception only a message box is shown,
            ' and typesRele keeps whatever it held before.
            typesRele = dataIO_DB.GetRele(codeDevice)
        Catch ex As Exception
            MsgBox("Внимание! Опаньки, поймали ошибку, при чтении реле.", _
                  MsgBoxStyle.Information, "Внимание!!!")
        End Try
        ' The type code picks the label text and color. The remote-control checkboxes are ticked
        ' only for code 20.
        For countLRele = 0 To maxNRele - 1 Step 1
            Select Case typesRele(0, countLRele)
                Case 0
                    reZone = " Тревога"
                    reColor = Color.Green
                Case 1
                    reZone = " Пожар"
                    reColor = Color.Red
                Case 10
                    reZone = " Неисправность"
                    reColor = Color.Purple
                Case 13
                    reZone = " Технологический"
                    reColor = Color.Blue
                Case 14
                    reZone = " Оповещение"
                    reColor = Color.Brown
                ' For relays 2 to 4, code 20 also sets the matching Old flag, so that the first
                ' click handler run starts with flag and checkbox in step. Relay 1 has no such
                ' flag.
                Case 20

                    ' Дистанционное управление
                    reZone = " Дистанционное"
                    reColor = Color.Olive
                    If (countLRele = 0) Then
                        distCtrlRele1.Checked = True
                    ElseIf (countLRele = 1) Then
                        distCtrlRele2.Checked = True
                        distCtrlRele2Old = True
                    ElseIf (countLRele = 2) Then
                        distCtrlRele3.Checked = True
                        distCtrlRele3Old = True
                    Else
                        distCtrlRele4.Checked = True
                        distCtrlRele4Old = True
                    End If

                Case 11
                    reZone = " Альтерн. логика"
                    reColor = Color.YellowGreen

                Case Else
                    reZone = " ? "

            End Select

            ' Отображаем реле на форме
            Select Case countLRele
                Case 0
                    lbTypeRele1.Text = reZone
                    lbTypeRele1.ForeColor = reColor
                Case 1
                    lbTypeRele2.Text = reZone
                    lbTypeRele2.ForeColor = reColor
                Case 2
                    lbTypeRele3.Text = reZone
                    lbTypeRele3.ForeColor = reColor
                Case 3
                    lbTypeRele4.Text = reZone
                    lbTypeRele4.ForeColor = reColor
                Case Else
            End Select
        Next

        ' Фиксируем порог реле
        For countLRele = 0 To maxNRele - 1 Step 1
            ' Relays under remote control (code 20) skip mask decoding entirely and get all nine
            ' zone checkboxes disabled.
            If (typesRele(0, countLRele) <> 20) Then
                For i = 0 To 5 Step 1

                    ' Bit i of the row-1 mask marks zone i+1 as tied to the relay. For example, a
                    ' mask of 5 (binary 101) sets indices 0 and 2 to True and indices 1, 3, 4 and
                    ' 5 to False. Only bits 0 to 5 are read, so indices 6 to 8 are left as they
                    ' were.
                    typesZonesOnRele(countLRele, i) = _
                        ((typesRele(1, countLRele) And (1 << i)) <> 0)
                Next

                ' Выводим ячейки логического состояния реле на экран
                RefreshZoneOnReleToScreen(countLRele)

                ' SetReleOnDefault reads the zone checkboxes as they stand after
                ' RefreshZoneOnReleToScreen. Only when at least one of zones 1 to 8 is ticked are
                ' the checkboxes limited to zones whose converted type matches the relay type.
                ' Otherwise their enabled state is not changed here.
                If (SetReleOnDefault(countLRele)) Then
                    SetEnabledZoneOnRele(countLRele)
                    ShowEnabledZoneOnRele(countLRele)
                End If
            Else
                SetEnabledZoneOnRele(countLRele, False)
            End If
        Next

        ' Дистанционное управление Реле №3
        panelDistCtrlRele3.Enabled = Not (checkPointAccess)
        If checkPointAccess Then
            ' Inside this branch the passed value is always False.
            SetEnabledZoneOnRele(2, Not (checkPointAccess))
        End If

        ' 19.12.2016: Сделал ТД на реле №3
        If checkPointAccess Then
            ' Only the text replaces the one set by the relay loop; the label keeps the color
            ' chosen there.
            lbTypeRele3.Text = " Точка доступа"
        End If

        ' Оптимизация: Переменная для хранения значения столбца "TypeDevice"
        Dim valueTypeDevice As Object

        ' Column 2 holds the device type. It is matched against typesDevice entries to hide zone
        ' columns for that device type; an unmatched type keeps all nine columns visible.
        valueTypeDevice = mainFormVS.tableAllDevices _
                          (2, mainFormVS.tableAllDevices.CurrentRow.Index()).Value

        Select Case valueTypeDevice

            ' УК (ППКУОП-16), Мульти-ПРО-8
            Case typesDevice(4), typesDevice(1)
                ' For these two device types, zone columns 1 to 4 and 9 stay visible.
                columnZone5.Visible = False
                columnZone6.Visible = False
                columnZone7.Visible = False
                columnZone8.Visible = False
            Case typesDevice(3), typesDevice(0) ' УК (8), УК1 (IXMEZO-Оптимум)
                ' Only zone columns 1, 2 and 9 stay visible for these types.
                columnZone3.Visible = False
                columnZone4.Visible = False
                columnZone5.Visible = False
                columnZone6.Visible = False
                columnZone7.Visible = False
                columnZone8.Visible = False
            Case typesDevice(7) ' "ШИК" и его разновидности

                ' Zone columns 1 to 6 stay visible.
                columnZone9.Visible = False
                columnZone8.Visible = False
                columnZone7.Visible = False
            Case typesDevice(6) ' УК-КП-3/6

                ' Zone columns 1 to 3 stay visible.
                columnZone9.Visible = False
                columnZone8.Visible = False
                columnZone7.Visible = False
                columnZone6.Visible = False
                columnZone5.Visible = False
                columnZone4.Visible = False
            Case Else

        End Select

        ' Placed after the mask step, this overrides any enable state set there for relays 2 and
        ' 3, and also locks their remote-control panels.
        If (isAltLogicRele) Then
            SetEnabledZoneOnRele(1, False)
            SetEnabledZoneOnRele(2, False)

            panelDistCtrlRele2.Enabled = False
            panelDistCtrlRele3.Enabled = False
        End If

        ' Отключаем 2-е реле через ТС выбранного объекта
        dataIO_DB = New workWithDB(connProviderConfig)
        isWorkTermStab = dataIO_DB.IsWorkTermStab(codeDevice)

        ' Отключаем 2-е реле
        dataIO_DB = New workWithDB(connProviderConfig)
        isWorkTermStab = dataIO_DB.IsWorkTermStab(codeDevice)
        ' Visibility is reset to True before the test, so the remote checkbox for relay 2 is shown
        ' whenever thermostabilisation is off.
        distCtrlRele2.Visible = True
        ' With thermostabilisation on, relay 2 loses its zone checkboxes, its remote panel and its
        ' remote checkbox, and the thermostabilisation label is shown instead.
        If isWorkTermStab Then

            ' Отключаем зоны реле №2
            SetEnabledZoneOnRele(1, False)

            ' Выводим надпись "Термостабилизация" и отключаем "Панель управления" реле №2

            lbTypeRele2_2TermStab.Visible = True
            panelDistCtrlRele2.Enabled = False
            distCtrlRele2.Visible = False
        Else
            ' Убираем надпись "Термостабилизация" и активируем "Панель управления" реле №2
            lbTypeRele2_2TermStab.Visible = False
            ' The guard keeps the lock set for alternative logic above. Without it, this branch
            ' would re-enable relay 2's remote panel in that mode.
            If (Not (isAltLogicRele)) Then
                panelDistCtrlRele2.Enabled = True
            End If
        End If

    End Sub

#End Region

#Region "Set default Reles"

    ''' <summary>
    ''' Returns True when any zone checkbox from 1 to 8 of relay numRele is ticked; the zone 9
    ''' checkbox is not consulted. For numRele outside 0 to 3, no case matches and the function
    ''' returns the Boolean default, False.
    ''' </summary>
    Private Function SetReleOnDefault(ByVal numRele As Integer) As Boolean
        Select Case numRele
            Case 0

                If ((cbZone1OnRele1.Checked) Or _
                    (cbZone2OnRele1.Checked) Or _
                    (cbZone3OnRele1.Checked) Or _
                    (cbZone4OnRele1.Checked) Or _
                    (cbZone5OnRele1.Checked) Or _
                    (cbZone6OnRele1.Checked) Or _
                    (cbZone7OnRele1.Checked) Or _
                    (cbZone8OnRele1.Checked)) Then

                    Return True
                Else
                    Return False
                End If

            Case 1

                If ((cbZone1OnRele2.Checked) Or _
                    (cbZone2OnRele2.Checked) Or _
                    (cbZone3OnRele2.Checked) Or _
                    (cbZone4OnRele2.Checked) Or _
                    (cbZone5OnRele2.Checked) Or _
                    (cbZone6OnRele2.Checked) Or _
                    (cbZone7OnRele2.Checked) Or _
                    (cbZone8OnRele2.Checked)) Then

                    Return True
                Else
                    Return False
                End If

            Case 2

                If ((cbZone1OnRele3.Checked) Or _
                        (cbZone2OnRele3.Checked) Or _
                        (cbZone3OnRele3.Checked) Or _
                        (cbZone4OnRele3.Checked) Or _
                        (cbZone5OnRele3.Checked) Or _
                        (cbZone6OnRele3.Checked) Or _
                        (cbZone7OnRele3.Checked) Or _
                        (cbZone8OnRele3.Checked)) Then

                    Return True
                Else
                    Return False
                End If

            Case 3

                If ((cbZone1OnRele4.Checked) Or _
                    (cbZone2OnRele4.Checked) Or _
                    (cbZone3OnRele4.Checked) Or _
                    (cbZone4OnRele4.Checked) Or _
                    (cbZone5OnRele4.Checked) Or _
                    (cbZone6OnRele4.Checked) Or _
                    (cbZone7OnRele4.Checked) Or _
                    (cbZone8OnRele4.Checked)) Then

                    Return True
                Else
                    Return False
                End If

        End Select
    End Function

#End Region

#Region "Set Enabled Zones on Reles"

    ''' <summary>
    ''' Zone i is enabled only when its type, converted by ConvTypeZoneToTRele, equals the relay's
    ''' type code. All nine zones are updated.
    ''' </summary>
    Private Sub SetEnabledZoneOnRele(ByVal numRele As Integer)
        ' The loop only fills row numRele of enabledZoneOnRele. ShowEnabledZoneOnRele must run
        ' afterwards to push the result onto the checkboxes.
        For i = 0 To 8 Step 1
            If (typesRele(0, numRele) = ConvTypeZoneToTRele(typesZones(i))) Then
                enabledZoneOnRele(numRele, i) = True
            Else
                enabledZoneOnRele(numRele, i) = False
            End If
        Next
    End Sub

#End Region

#Region "Show Enabled Zones"

    ''' <summary>
    ''' Copies row numRele of enabledZoneOnRele onto that relay's nine zone checkboxes. Values
    ''' outside 0 to 3 do nothing.
    ''' </summary>
    Private Sub ShowEnabledZoneOnRele(ByVal numRele As Integer)
        Select Case numRele
            Case 0
                cbZone1OnRele1.Enabled = enabledZoneOnRele(0, 0)
                cbZone2OnRele1.Enabled = enabledZoneOnRele(0, 1)
                cbZone3OnRele1.Enabled = enabledZoneOnRele(0, 2)
                cbZone4OnRele1.Enabled = enabledZoneOnRele(0, 3)
                cbZone5OnRele1.Enabled = enabledZoneOnRele(0, 4)
                cbZone6OnRele1.Enabled = enabledZoneOnRele(0, 5)
                cbZone7OnRele1.Enabled = enabledZoneOnRele(0, 6)
                cbZone8OnRele1.Enabled = enabledZoneOnRele(0, 7)
                cbZone9OnRele1.Enabled = enabledZoneOnRele(0, 8)
            Case 1
                cbZone1OnRele2.Enabled = enabledZoneOnRele(1, 0)
                cbZone2OnRele2.Enabled = enabledZoneOnRele(1, 1)
                cbZone3OnRele2.Enabled = enabledZoneOnRele(1, 2)
                cbZone4OnRele2.Enabled = enabledZoneOnRele(1, 3)
                cbZone5OnRele2.Enabled = enabledZoneOnRele(1, 4)
                cbZone6OnRele2.Enabled = enabledZoneOnRele(1, 5)
                cbZone7OnRele2.Enabled = enabledZoneOnRele(1, 6)
                cbZone8OnRele2.Enabled = enabledZoneOnRele(1, 7)
                cbZone9OnRele2.Enabled = enabledZoneOnRele(1, 8)
            Case 2
                cbZone1OnRele3.Enabled = enabledZoneOnRele(2, 0)
                cbZone2OnRele3.Enabled = enabledZoneOnRele(2, 1)
                cbZone3OnRele3.Enabled = enabledZoneOnRele(2, 2)
                cbZone4OnRele3.Enabled = enabledZoneOnRele(2, 3)
                cbZone5OnRele3.Enabled = enabledZoneOnRele(2, 4)
                cbZone6OnRele3.Enabled = enabledZoneOnRele(2, 5)
                cbZone7OnRele3.Enabled = enabledZoneOnRele(2, 6)
                cbZone8OnRele3.Enabled = enabledZoneOnRele(2, 7)
                cbZone9OnRele3.Enabled = enabledZoneOnRele(2, 8)
            Case 3
                cbZone1OnRele4.Enabled = enabledZoneOnRele(3, 0)
                cbZone2OnRele4.Enabled = enabledZoneOnRele(3, 1)
                cbZone3OnRele4.Enabled = enabledZoneOnRele(3, 2)
                cbZone4OnRele4.Enabled = enabledZoneOnRele(3, 3)
                cbZone5OnRele4.Enabled = enabledZoneOnRele(3, 4)
                cbZone6OnRele4.Enabled = enabledZoneOnRele(3, 5)
                cbZone7OnRele4.Enabled = enabledZoneOnRele(3, 6)
                cbZone8OnRele4.Enabled = enabledZoneOnRele(3, 7)
                cbZone9OnRele4.Enabled = enabledZoneOnRele(3, 8)
        End Select
    End Sub

    ''' <summary>
    ''' This overload sets all nine checkboxes directly and leaves enabledZoneOnRele unchanged. A
    ''' later ShowEnabledZoneOnRele call for the same relay therefore brings back the stored
    ''' per-zone states.
    ''' </summary>
    Private Sub SetEnabledZoneOnRele(ByVal numRele As Integer, _
                                     ByVal newValueEnabledZone As Boolean)
        Select Case numRele
            Case 0
                cbZone1OnRele1.Enabled = newValueEnabledZone
                cbZone2OnRele1.Enabled = newValueEnabledZone
                cbZone3OnRele1.Enabled = newValueEnabledZone
                cbZone4OnRele1.Enabled = newValueEnabledZone
                cbZone5OnRele1.Enabled = newValueEnabledZone
                cbZone6OnRele1.Enabled = newValueEnabledZone
                cbZone7OnRele1.Enabled = newValueEnabledZone
                cbZone8OnRele1.Enabled = newValueEnabledZone
                cbZone9OnRele1.Enabled = newValueEnabledZone
            Case 1
                cbZone1OnRele2.Enabled = newValueEnabledZone
                cbZone2OnRele2.Enabled = newValueEnabledZone
                cbZone3OnRele2.Enabled = newValueEnabledZone
                cbZone4OnRele2.Enabled = newValueEnabledZone
                cbZone5OnRele2.Enabled = newValueEnabledZone
                cbZone6OnRele2.Enabled = newValueEnabledZone
                cbZone7OnRele2.Enabled = newValueEnabledZone
                cbZone8OnRele2.Enabled = newValueEnabledZone
                cbZone9OnRele2.Enabled = newValueEnabledZone
            Case 2
                cbZone1OnRele3.Enabled = newValueEnabledZone
                cbZone2OnRele3.Enabled = newValueEnabledZone
                cbZone3OnRele3.Enabled = newValueEnabledZone
                cbZone4OnRele3.Enabled = newValueEnabledZone
                cbZone5OnRele3.Enabled = newValueEnabledZone
                cbZone6OnRele3.Enabled = newValueEnabledZone
                cbZone7OnRele3.Enabled = newValueEnabledZone
                cbZone8OnRele3.Enabled = newValueEnabledZone
                cbZone9OnRele3.Enabled = newValueEnabledZone
            Case 3
                cbZone1OnRele4.Enabled = newValueEnabledZone
                cbZone2OnRele4.Enabled = newValueEnabledZone
                cbZone3OnRele4.Enabled = newValueEnabledZone
                cbZone4OnRele4.Enabled = newValueEnabledZone
                cbZone5OnRele4.Enabled = newValueEnabledZone
                cbZone6OnRele4.Enabled = newValueEnabledZone
                cbZone7OnRele4.Enabled = newValueEnabledZone
                cbZone8OnRele4.Enabled = newValueEnabledZone
                cbZone9OnRele4.Enabled = newValueEnabledZone
        End Select
    End Sub

#End Region

#Region "Button Default Relay"

    ''' <summary>
    ''' Relay 3 is skipped in access-point mode, in line with BtnChange_Click keeping
    ''' btnDefaultRele3 disabled there.
    ''' </summary>
    Private Sub btnDefaultReleAll_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles btnDefaultReleAll.Click

        DefaultRele1()
        DefaultRele2()
        If Not (PrjConstants.checkPointAccess) Then
            DefaultRele3()
        End If
        DefaultRele4()
    End Sub

    ''' <summary>
    ''' Puts relay 1 back to its default type with no zones tied, all nine zones marked enabled, and
    ''' remote control off.
    ''' </summary>
    Private Sub DefaultRele1()
        ' defaultTypesRele holds one default type code per relay, indexed 0 to 3, matching the
        ' column index of typesRele.
        typesRele(0, 0) = defaultTypesRele(0)

        cbZone1OnRele1.Checked = False
        cbZone2OnRele1.Checked = False
        cbZone3OnRele1.Checked = False
        cbZone4OnRele1.Checked = False
        cbZone5OnRele1.Checked = False
        cbZone6OnRele1.Checked = False
        cbZone7OnRele1.Checked = False
        cbZone8OnRele1.Checked = False
        cbZone9OnRele1.Checked = False

        ' All nine zone flags are cleared, although load decodes only six, and every zone is
        ' marked enabled regardless of the zone types.
        For n = 0 To 8 Step 1
            typesZonesOnRele(0, n) = False
            enabledZoneOnRele(0, n) = True
        Next

        RefreshTypeRele1()
        ShowEnabledZoneOnRele(0)

        ' Setting Checked from code does not raise the Click event, so distCtrlRele1_Click does
        ' not run. Its clearing and re-enabling of the zone checkboxes and its label update do not
        ' happen here.
        distCtrlRele1.Checked = False
    End Sub

    Private Sub btnDefaultRele1_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles btnDefaultRele1.Click

        DefaultRele1()
    End Sub

    ''' <summary>
    ''' Does the same as DefaultRele1 for relay 2, and also clears the Old flag that
    ''' distCtrlRele2_Click_1 relies on.
    ''' </summary>
    Private Sub DefaultRele2()
        typesRele(0, 1) = defaultTypesRele(1)

        cbZone1OnRele2.Checked = False
        cbZone2OnRele2.Checked = False
        cbZone3OnRele2.Checked = False
        cbZone4OnRele2.Checked = False
        cbZone5OnRele2.Checked = False
        cbZone6OnRele2.Checked = False
        cbZone7OnRele2.Checked = False
        cbZone8OnRele2.Checked = False
        cbZone9OnRele2.Checked = False

        For n = 0 To 8 Step 1
            typesZonesOnRele(1, n) = False
            enabledZoneOnRele(1, n) = True
        Next

        RefreshTypeRele2()
        ShowEnabledZoneOnRele(1)

        distCtrlRele2.Checked = False
        ' Clearing the flag keeps it in step with the now unticked box. If it stayed True, the
        ' next user tick would see Old True in distCtrlRele2_Click_1 and be forced straight back
        ' off.
        distCtrlRele2Old = False
    End Sub

    Private Sub btnDefaultRele2_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles btnDefaultRele2.Click

        DefaultRele2()
    End Sub

    ''' <summary>
    ''' This button is reachable only while enabled. BtnChange_Click keeps it disabled in
    ''' access-point mode and with alternative logic.
    ''' </summary>
    Private Sub btnDefaultRele3_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnDefaultRele3.Click
        DefaultRele3()
    End Sub

    Private Sub DefaultRele3()
        typesRele(0, 2) = defaultTypesRele(2)

        cbZone1OnRele3.Checked = False
        cbZone2OnRele3.Checked = False
        cbZone3OnRele3.Checked = False
        cbZone4OnRele3.Checked = False
        cbZone5OnRele3.Checked = False
        cbZone6OnRele3.Checked = False
        cbZone7OnRele3.Checked = False
        cbZone8OnRele3.Checked = False
        cbZone9OnRele3.Checked = False

        For n = 0 To 8 Step 1
            typesZonesOnRele(2, n) = False
            enabledZoneOnRele(2, n) = True
        Next

        RefreshTypeRele3()
        ShowEnabledZoneOnRele(2)

        distCtrlRele3.Checked = False
        ' As for relay 2, the flag is cleared so that the next tick in distCtrlRele3_Click is not
        ' forced off.
        distCtrlRele3Old = False
    End Sub

    ''' <summary>
    ''' Resets relay 4 in the same way as the other relays: default type code, no zones ticked, all
    ''' zones enabled and remote control unticked.
    ''' </summary>
    Private Sub DefaultRele4()
        typesRele(0, 3) = defaultTypesRele(3)

        cbZone1OnRele4.Checked = False
        cbZone2OnRele4.Checked = False
        cbZone3OnRele4.Checked = False
        cbZone4OnRele4.Checked = False
        cbZone5OnRele4.Checked = False
        cbZone6OnRele4.Checked = False
        cbZone7OnRele4.Checked = False
        cbZone8OnRele4.Checked = False
        cbZone9OnRele4.Checked = False

        For n = 0 To 8 Step 1
            typesZonesOnRele(3, n) = False
            enabledZoneOnRele(3, n) = True
        Next

        RefreshTypeRele4()
        ShowEnabledZoneOnRele(3)

        distCtrlRele4.Checked = False
        distCtrlRele4Old = False
    End Sub

#End Region

#Region "Column Zone"

    ''' <summary>
    ''' Each columnZoneN_Enter handler highlights its column and stores its zero-based index in
    ''' oldBackLightColumn. That index is the zone number minus one, here 0 for zone 1.
    ''' </summary>
    Private Sub columnZone1_Enter(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles columnZone1.Enter

        columnZone1.BackColor = Drawing.Color.LightYellow
        BacklightRele(0, 0)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 0
    End Sub

    Private Sub columnZone2_Enter(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles columnZone2.Enter

        columnZone2.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 1)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 1
    End Sub

    Private Sub columnZone3_Enter(ByVal sender As Object, _
                               ByVal e As System.EventArgs) Handles columnZone3.Enter

        columnZone3.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 2)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 2
    End Sub

    Private Sub columnZone4_Enter(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles columnZone4.Enter

        columnZone4.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 3)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 3
    End Sub

    Private Sub columnZone5_Enter(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles columnZone5.Enter
        columnZone5.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 4)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 4
    End Sub

    Private Sub columnZone6_Enter(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles columnZone6.Enter
        columnZone6.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 5)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 5
    End Sub

    ''' <summary>
    ''' Also runs when Panel2 gets focus, so entering that panel highlights zone column 7 and
    ''' records index 6.
    ''' </summary>
    Private Sub columnZone7_Enter(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles columnZone7.Enter, Panel2.Enter

        columnZone7.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 6)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 6
    End Sub

    Private Sub columnZone8_Enter(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles columnZone8.Enter

        columnZone8.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 7)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 7
    End Sub

    Private Sub columnZone9_Enter(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles columnZone9.Enter

        columnZone9.BackColor = Drawing.Color.LightYellow
        BacklightRele(1, 8)

        ' Запоминаем последнюю подсветку ячейки Реле
        oldBackLightColumn = 8
    End Sub

#End Region

#Region "Change Remote Control Relay"

    ''' <summary>
    ''' When the box is ticked, the label shows remote control. When unticked, it gets a fixed type
    ''' per relay: fire for relay 1, alarm for relay 2, malfunction for relay 3 and notification for
    ''' relay 4. The code in typesRele is neither read nor changed here.
    ''' </summary>
    Private Sub ChangeDistCtrlRele(ByVal numRele As Integer)
        Select Case numRele
            Case 0
                If (distCtrlRele1.Checked) Then
                    lbTypeRele1.Text = " Дистанционное"
                    lbTypeRele1.ForeColor = Drawing.Color.Olive
                Else
                    lbTypeRele1.ForeColor = Drawing.Color.Red
                    lbTypeRele1.Text = " Пожар"

                End If
            Case 1
                If (distCtrlRele2.Checked) Then
                    lbTypeRele2.ForeColor = Drawing.Color.Olive
                    lbTypeRele2.Text = " Дистанционное"
                Else
                    lbTypeRele2.ForeColor = Drawing.Color.Green
                    lbTypeRele2.Text = " Тревога"
                End If
            Case 2
                If (distCtrlRele3.Checked) Then
                    lbTypeRele3.Text = " Дистанционное"
                    lbTypeRele3.ForeColor = Drawing.Color.Olive
                Else
                    lbTypeRele3.ForeColor = Drawing.Color.Purple
                    lbTypeRele3.Text = " Неисправность"
                End If
            Case 3
                If (distCtrlRele4.Checked) Then
                    lbTypeRele4.Text = " Дистанционное"
                    lbTypeRele4.ForeColor = Drawing.Color.Olive

                Else
                    lbTypeRele4.ForeColor = Drawing.Color.Blue
                    lbTypeRele4.Text = " Оповещение "
                End If
            Case Else
                If (numRele = 0) Then
                    lbTypeRele1.ForeColor = Drawing.Color.YellowGreen
                    lbTypeRele1.Text = " ?"
                ElseIf (numRele = 1) Then
                    lbTypeRele2.ForeColor = Drawing.Color.YellowGreen
                    lbTypeRele2.Text = " ?"
                ElseIf (numRele = 2) Then
                    lbTypeRele3.ForeColor = Drawing.Color.YellowGreen
                    lbTypeRele3.Text = " ?"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clears only indices 0 to 5, the same six zones decoded from the bitmask at load and saved by
    ''' BtnChange_Click. Indices 6 to 8 are left untouched.
    ''' </summary>
    Private Sub clearMaskaNumN(ByVal numRele As Integer)

        For n = 0 To 5 Step 1
            typesZonesOnRele(numRele, n) = False
        Next
    End Sub

    ''' <summary>
    ''' By the time Click fires, the checkbox has already toggled, so Checked holds the new state.
    ''' Unlike relays 2 and 3, relay 1 unticks its zones on every click, in both directions, and
    ''' uses no Old flag.
    ''' </summary>
    Private Sub distCtrlRele1_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles distCtrlRele1.Click

        ' Отключаем или включаем зоны Реле
        cbZone1OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone2OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone3OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone4OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone5OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone6OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone7OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone8OnRele1.Enabled = Not (distCtrlRele1.Checked)
        cbZone9OnRele1.Enabled = Not (distCtrlRele1.Checked)

        'Очищаем от Чеков зоны
        cbZone1OnRele1.Checked = False
        cbZone2OnRele1.Checked = False
        cbZone3OnRele1.Checked = False
        cbZone4OnRele1.Checked = False
        cbZone5OnRele1.Checked = False
        cbZone6OnRele1.Checked = False
        cbZone7OnRele1.Checked = False
        cbZone8OnRele1.Checked = False
        cbZone9OnRele1.Checked = False

        ChangeDistCtrlRele(0)

        'Очищаем массив Реле
        clearMaskaNumN(0)
    End Sub

    Private Sub distCtrlRele2_Click_1(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles distCtrlRele2.Click

        ' Код для Меню в штатном application
        If (distCtrlRele2Old) Then
            ' Forcing the box off when the flag says it was on keeps box and flag in step. Trace:
            ' relay loaded as remote has Old True; the user's click unticks the box, the zones are
            ' re-enabled, the label shows alarm, and Old becomes False.
            distCtrlRele2.Checked = False
        End If

        'Очищаем от Чеков зоны, если включаем весь блок "Дист. упр."
        If distCtrlRele2.Checked Then
            ' Zones are unticked only when remote control is being switched on; switching it off
            ' leaves their Checked state alone.
            cbZone1OnRele2.Checked = False
            cbZone2OnRele2.Checked = False
            cbZone3OnRele2.Checked = False
            cbZone4OnRele2.Checked = False
            cbZone5OnRele2.Checked = False
            cbZone6OnRele2.Checked = False
            cbZone7OnRele2.Checked = False
            cbZone8OnRele2.Checked = False
            cbZone9OnRele2.Checked = False
        End If

        ' Отключаем или включаем зоны Реле
        cbZone1OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone2OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone3OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone4OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone5OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone6OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone7OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone8OnRele2.Enabled = Not (distCtrlRele2.Checked)
        cbZone9OnRele2.Enabled = Not (distCtrlRele2.Checked)

        ChangeDistCtrlRele(1)

        ' The flag flips on every click, so it mirrors Checked as long as both started in step.
        ' Load sets both for code 20, and DefaultRele2 clears both.
        distCtrlRele2Old = Not (distCtrlRele2Old)

        ' Очищаем массив Реле
        clearMaskaNumN(1)
    End Sub

    ''' <summary>
    ''' Follows the same flag logic as distCtrlRele2_Click_1, applied to relay 3, whose unticked
    ''' label shows malfunction.
    ''' </summary>
    Private Sub distCtrlRele3_Click(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles distCtrlRele3.Click
        ' Код для Меню в штатном application
        If (distCtrlRele3Old) Then
            distCtrlRele3.Checked = False
        End If

        'Очищаем от Чеков зоны, если включаем весь блок "Дист. упр."
        If distCtrlRele3.Checked Then
            cbZone1OnRele3.Checked = False
            cbZone2OnRele3.Checked = False
            cbZone3OnRele3.Checked = False
            cbZone4OnRele3.Checked = False
            cbZone5OnRele3.Checked = False
            cbZone6OnRele3.Checked = False
            cbZone7OnRele3.Checked = False
            cbZone8OnRele3.Checked = False
            cbZone9OnRele3.Checked = False
        End If

        ' Отключаем или включаем зоны Реле
        cbZone1OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone2OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone3OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone4OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone5OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone6OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone7OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone8OnRele3.Enabled = Not (distCtrlRele3.Checked)
        cbZone9OnRele3.Enabled = Not (distCtrlRele3.Checked)

        ChangeDistCtrlRele(2)

        distCtrlRele3Old = Not (distCtrlRele3Old)

        ' The mask row is cleared on every click, whether remote control is switched on or off.
        clearMaskaNumN(2)
    End Sub

#End Region

#Region "Ctrl Relay Buttons"

    ''' <summary>
    ''' Switches the form into edit mode. It enables the reset buttons, snapshots the relay state,
    ''' then applies the mode-specific locks.
    ''' </summary>
    Private Sub BtnChange_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnChange.Click

        btnDefaultRele1.Enabled = True
        btnDefaultRele2.Enabled = True
        btnDefaultRele3.Enabled = Not (PrjConstants.checkPointAccess)
        btnDefaultRele4.Enabled = True

        If (isBtnDefaultReleAll_Enabled) Then
            btnDefaultReleAll.Enabled = True
        End If


        ' Делаем запасной массив Реле на случай отмены изменения Реле
        For i = 0 To PrjConstants.maxNRele - 1 Step 1
            ' Only the six decoded zone flags per relay are copied; indices 6 to 8 are not saved.
            For n = 0 To 5 Step 1
                typeSaveZonesOnRele(i, n) = typesZonesOnRele(i, n)
            Next
        Next
        For n = 0 To PrjConstants.maxNRele - 1 Step 1
            ' Only the row-0 type codes are saved; the row-1 bitmasks are not part of the
            ' snapshot.
            typesSaveNameRele(n) = typesRele(0, n)
        Next

        ' Remote-control checkbox states are saved as Booleans in relay order 1 to 4.
        typesSaveRele(0) = distCtrlRele1.Checked
        typesSaveRele(1) = distCtrlRele2.Checked
        typesSaveRele(2) = distCtrlRele3.Checked
        typesSaveRele(3) = distCtrlRele4.Checked

        PrjConstants.endBttnPrsExtForm = 0


        ' Change is disabled and OK and Cancel enabled, so the snapshot above is taken once per
        ' edit session.
        btnChange.Enabled = False
        btnCancel.Enabled = True
        btnOk.Enabled = True
        panelCtrlEnabled.Enabled = True
        panelCtrlDistEnabled.Enabled = True


        ' Только для Волны 901: Блокируем Реле 2,3
        If isAltLogicRele Then
            ' These locks come after the general enabling above. In the reverse order, the earlier
            ' lines would re-enable the reset buttons for relays 2 and 3.
            btnDefaultRele2.Enabled = False
            btnDefaultRele3.Enabled = False
        End If

        ' Только система 901: Блокируем Реле 2
        If isWorkTermStab Then
            ' Here the default-all button is disabled even when the load-time flag allowed it.
            btnDefaultRele2.Enabled = False
            btnDefaultReleAll.Enabled = False
        End If

    End Sub

#End Region

End Class
