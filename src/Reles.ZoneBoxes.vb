' Keeps the zone-to-relay assignment grid of the Reles form in step with the shared arrays behind
' it. Each of the first three relays has one Click handler for its nine zone check boxes. That
' handler records the box in typesZonesOnRele and derives the relay type in row 0 of typesRele
' from the zone type through ConvTypeZoneToTRele. When no zone is left checked it falls back to
' defaultTypesRele, and in either case it then repaints that relay's type label. Relay four's
' remote-control box instead clears and locks all its zone boxes, and blockNotUseZone hides and
' unchecks one zone column across all four relays.
Option Explicit On

Imports System.Drawing.Drawing2D
Partial Public Class Reles
    Inherits System.Windows.Forms.Form


#Region "Переменные модуля"
#End Region

    ''' <summary>
    ''' Switches relay four (index 3 in the shared arrays) in and out of remote-control mode. The
    ''' flag distCtrlRele4Old, not the box's own toggle, decides the outcome: when the flag is True
    ''' the box is forced off, and the flag is inverted at the end, so successive clicks alternate
    ''' between on and off.
    ''' </summary>
    Private Sub distCtrlRele4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles distCtrlRele4.Click
        ' Example: with the flag False and the box checked on entry, the zones are cleared and
        ' locked and the flag becomes True. On the next click Checked is forced False, the zones
        ' are unlocked and the flag returns to False.
        If distCtrlRele4Old = True Then distCtrlRele4.Checked = False
        If distCtrlRele4.Checked = True Then
            ' Setting Checked from code does not raise Click, so no zone Click handler runs for
            ' these boxes here.
            cbZone1OnRele4.Checked = False
            cbZone2OnRele4.Checked = False
            cbZone3OnRele4.Checked = False
            cbZone4OnRele4.Checked = False
            cbZone5OnRele4.Checked = False
            cbZone6OnRele4.Checked = False
            cbZone7OnRele4.Checked = False
            cbZone8OnRele4.Checked = False
            cbZone9OnRele4.Checked = False
        End If
        ' The zone boxes stay locked for as long as the remote-control box is checked, and are
        ' unlocked as soon as it is cleared.
        cbZone1OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone2OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone3OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone4OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone5OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone6OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone7OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone8OnRele4.Enabled = Not distCtrlRele4.Checked
        cbZone9OnRele4.Enabled = Not distCtrlRele4.Checked
        ' Runs after the check boxes are settled, so ChangeDistCtrlRele sees the final Checked
        ' state. The flag is flipped only afterwards.
        ChangeDistCtrlRele(3)
        distCtrlRele4Old = Not distCtrlRele4Old
        ' Uses the same relay index 3 as the ChangeDistCtrlRele call above.
        clearMaskaNumN(3)
    End Sub

    ''' <summary>
    ''' Takes a zero-based zone index, 0 for zone 1 through 8 for zone 9, and removes that zone
    ''' column from all four relays: it first hides the four boxes, then unchecks them. Any other
    ''' value matches no case and changes nothing. Unchecking from code raises no Click, so this
    ''' method does not recompute typesZonesOnRele, typesRele or the type labels.
    ''' </summary>
    Public Sub blockNotUseZone(ByVal numZone As Integer)
        Select Case numZone
            ' Example: numZone 4 hides cbZone5OnRele1 through cbZone5OnRele4.
            Case 0
                cbZone1OnRele1.Visible = False
                cbZone1OnRele2.Visible = False
                cbZone1OnRele3.Visible = False
                cbZone1OnRele4.Visible = False
            Case 1
                cbZone2OnRele1.Visible = False
                cbZone2OnRele2.Visible = False
                cbZone2OnRele3.Visible = False
                cbZone2OnRele4.Visible = False
            Case 2
                cbZone3OnRele1.Visible = False
                cbZone3OnRele2.Visible = False
                cbZone3OnRele3.Visible = False
                cbZone3OnRele4.Visible = False
            Case 3
                cbZone4OnRele1.Visible = False
                cbZone4OnRele2.Visible = False
                cbZone4OnRele3.Visible = False
                cbZone4OnRele4.Visible = False
            Case 4
                cbZone5OnRele1.Visible = False
                cbZone5OnRele2.Visible = False
                cbZone5OnRele3.Visible = False
                cbZone5OnRele4.Visible = False
            Case 5
                cbZone6OnRele1.Visible = False
                cbZone6OnRele2.Visible = False
                cbZone6OnRele3.Visible = False
                cbZone6OnRele4.Visible = False
            Case 6
                cbZone7OnRele1.Visible = False
                cbZone7OnRele2.Visible = False
                cbZone7OnRele3.Visible = False
                cbZone7OnRele4.Visible = False
            Case 7
                cbZone8OnRele1.Visible = False
                cbZone8OnRele2.Visible = False
                cbZone8OnRele3.Visible = False
                cbZone8OnRele4.Visible = False
            Case 8
                cbZone9OnRele1.Visible = False
                cbZone9OnRele2.Visible = False
                cbZone9OnRele3.Visible = False
                cbZone9OnRele4.Visible = False
        End Select
        ' disable use zone
        Select Case numZone
            ' Uses the same index mapping as the first Select. The hidden boxes are also cleared,
            ' so an invisible zone does not stay ticked on screen.
            Case 0
                cbZone1OnRele1.Checked = False
                cbZone1OnRele2.Checked = False
                cbZone1OnRele3.Checked = False
                cbZone1OnRele4.Checked = False
            Case 1
                cbZone2OnRele1.Checked = False
                cbZone2OnRele2.Checked = False
                cbZone2OnRele3.Checked = False
                cbZone2OnRele4.Checked = False
            Case 2
                cbZone3OnRele1.Checked = False
                cbZone3OnRele2.Checked = False
                cbZone3OnRele3.Checked = False
                cbZone3OnRele4.Checked = False
            Case 3
                cbZone4OnRele1.Checked = False
                cbZone4OnRele2.Checked = False
                cbZone4OnRele3.Checked = False
                cbZone4OnRele4.Checked = False
            Case 4
                cbZone5OnRele1.Checked = False
                cbZone5OnRele2.Checked = False
                cbZone5OnRele3.Checked = False
                cbZone5OnRele4.Checked = False
            Case 5
                cbZone6OnRele1.Checked = False
                cbZone6OnRele2.Checked = False
                cbZone6OnRele3.Checked = False
                cbZone6OnRele4.Checked = False
            Case 6
                cbZone7OnRele1.Checked = False
                cbZone7OnRele2.Checked = False
                cbZone7OnRele3.Checked = False
                cbZone7OnRele4.Checked = False
            Case 7
                cbZone8OnRele1.Checked = False
                cbZone8OnRele2.Checked = False
                cbZone8OnRele3.Checked = False
                cbZone8OnRele4.Checked = False
            Case 8
                cbZone9OnRele1.Checked = False
                cbZone9OnRele2.Checked = False
                cbZone9OnRele3.Checked = False
                cbZone9OnRele4.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Handles every zone box of relay one, which is row 0 of typesZonesOnRele and column 0 of
    ''' typesRele. The sender is told apart by its Name, read through late binding on Object.
    ''' CheckBox3 is wired to the same handler, but its name matches no case, so a click on it only
    ''' runs the recomputation below.
    ''' </summary>
    Private Sub cbZone1To9OnRele1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZone1OnRele1.Click, cbZone2OnRele1.Click, cbZone3OnRele1.Click, cbZone4OnRele1.Click, cbZone5OnRele1.Click, cbZone6OnRele1.Click, cbZone7OnRele1.Click, cbZone8OnRele1.Click, cbZone9OnRele1.Click, CheckBox3.Click
        Select Case sender.Name
            Case "cbZone1OnRele1"
                ' The flag follows the box both ways, but the relay type is taken only when a box
                ' is checked, so unchecking one zone keeps the type set by an earlier check.
                ' Example: typesZones(0) = 2 makes ConvTypeZoneToTRele return 1, and
                ' RefreshTypeRele1 then shows " Пожар" in red.
                typesZonesOnRele(0, 0) = cbZone1OnRele1.Checked
                If cbZone1OnRele1.Checked Then
                    ' The most recently checked zone decides the type, so checking zone 2 after
                    ' zone 1 replaces the type derived from zone 1.
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(0)))
                End If
            Case "cbZone2OnRele1"
                typesZonesOnRele(0, 1) = cbZone2OnRele1.Checked
                If cbZone2OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(1)))
                End If
            Case "cbZone3OnRele1"
                typesZonesOnRele(0, 2) = cbZone3OnRele1.Checked
                If cbZone3OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(2)))
                End If
            Case "cbZone4OnRele1"
                typesZonesOnRele(0, 3) = cbZone4OnRele1.Checked
                If cbZone4OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(3)))
                End If
            Case "cbZone5OnRele1"
                typesZonesOnRele(0, 4) = cbZone5OnRele1.Checked
                If cbZone5OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(4)))
                End If
            Case "cbZone6OnRele1"
                typesZonesOnRele(0, 5) = cbZone6OnRele1.Checked
                If cbZone6OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(5)))
                End If
            Case "cbZone7OnRele1"
                typesZonesOnRele(0, 6) = cbZone7OnRele1.Checked
                If cbZone7OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(6)))
                End If
            Case "cbZone8OnRele1"
                typesZonesOnRele(0, 7) = cbZone8OnRele1.Checked
                If cbZone8OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(7)))
                End If
            Case "cbZone9OnRele1"
                typesZonesOnRele(0, 8) = cbZone9OnRele1.Checked
                If cbZone9OnRele1.Checked Then
                    typesRele(0, 0) = CUInt(ConvTypeZoneToTRele(typesZones(8)))
                End If
        End Select
        ' The three nested tests together are True only when all nine boxes of relay one are
        ' clear. And does not short-circuit, so every box is read.
        If (cbZone1OnRele1.Checked = False) And (cbZone2OnRele1.Checked = False) And (cbZone3OnRele1.Checked = False) Then
            If (cbZone4OnRele1.Checked = False) And (cbZone5OnRele1.Checked = False) And (cbZone6OnRele1.Checked = False) Then
                If (cbZone7OnRele1.Checked = False) And (cbZone8OnRele1.Checked = False) And (cbZone9OnRele1.Checked = False) Then
                    ' With no zone left, the relay returns to its default type from
                    ' defaultTypesRele.
                    typesRele(0, 0) = CUInt(defaultTypesRele(0))
                    ' All nine flags are set here, so zones 7 to 9 are free again as well.
                    For i = 0 To 8
                        enabledZoneOnRele(0, i) = True
                    Next
                    ' Jumps past SetEnabledZoneOnRele so the all-True flags just written are not
                    ' recomputed. The label refresh and ShowEnabledZoneOnRele still run on both
                    ' paths.
                    GoTo met
                End If
            End If
        End If
        ' Called only when at least one zone is still checked; in the all-clear case the flags
        ' were set directly above instead.
        SetEnabledZoneOnRele(0)
met:
        ' The label is refreshed only after typesRele(0, 0) has its final value, on either path.
        RefreshTypeRele1()
        ShowEnabledZoneOnRele(0)
    End Sub

    ''' <summary>
    ''' Maps the relay-one type code to the label's text and colour. The recognised codes are 0, 1,
    ''' 10, 13, 20 and 255; any other code leaves the label's previous text and colour in place.
    ''' </summary>
    Private Sub RefreshTypeRele1()
        Select Case typesRele(0, 0)
            Case 0
                lbTypeRele1.ForeColor = Color.Green
                lbTypeRele1.Text = " Тревога"
            Case 1
                lbTypeRele1.ForeColor = Color.Red
                lbTypeRele1.Text = " Пожар"
            Case 10
                lbTypeRele1.ForeColor = Color.Purple
                lbTypeRele1.Text = " Неисправность"
            Case 13
                lbTypeRele1.ForeColor = Color.Blue
                lbTypeRele1.Text = " Технологический"
            Case 20
                lbTypeRele1.ForeColor = Color.MediumSeaGreen
                lbTypeRele1.Text = " Дистанционное"
            Case 255
                lbTypeRele1.ForeColor = Color.YellowGreen
                lbTypeRele1.Text = " ?"
        End Select
    End Sub

    ''' <summary>
    ''' Relay-two counterpart of the relay-one handler, writing row 1 of typesZonesOnRele and column
    ''' 1 of typesRele. It also keeps the clicked zone's zero-based column in activeColumn and
    ''' passes it to BacklightRele at the end.
    ''' </summary>
    Private Sub cbZone1To9OnRele2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZone1OnRele2.Click, cbZone2OnRele2.Click, cbZone3OnRele2.Click, cbZone4OnRele2.Click, cbZone5OnRele2.Click, cbZone6OnRele2.Click, cbZone7OnRele2.Click, cbZone8OnRele2.Click, cbZone9OnRele2.Click, CheckBox4.Click
        ' Stays 0 when the sender is CheckBox4, whose name matches no case, so BacklightRele then
        ' receives column 0.
        Dim activeColumn As Integer = 0
        Select Case sender.Name
            Case "cbZone1OnRele2"
                activeColumn = 0
                typesZonesOnRele(1, 0) = cbZone1OnRele2.Checked
                If cbZone1OnRele2.Checked Then
                    ' activeColumn is set first in each case because it also serves as the index
                    ' into typesZones; for example, cbZone4OnRele2 reads typesZones(3).
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone2OnRele2"
                activeColumn = 1
                typesZonesOnRele(1, 1) = cbZone2OnRele2.Checked
                If cbZone2OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone3OnRele2"
                activeColumn = 2
                typesZonesOnRele(1, 2) = cbZone3OnRele2.Checked
                If cbZone3OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone4OnRele2"
                activeColumn = 3
                typesZonesOnRele(1, 3) = cbZone4OnRele2.Checked
                If cbZone4OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone5OnRele2"
                activeColumn = 4
                typesZonesOnRele(1, 4) = cbZone5OnRele2.Checked
                If cbZone5OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone6OnRele2"
                activeColumn = 5
                typesZonesOnRele(1, 5) = cbZone6OnRele2.Checked
                If cbZone6OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone7OnRele2"
                activeColumn = 6
                typesZonesOnRele(1, 6) = cbZone7OnRele2.Checked
                If cbZone7OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone8OnRele2"
                activeColumn = 7
                typesZonesOnRele(1, 7) = cbZone8OnRele2.Checked
                If cbZone8OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
            Case "cbZone9OnRele2"
                activeColumn = 8
                typesZonesOnRele(1, 8) = cbZone9OnRele2.Checked
                If cbZone9OnRele2.Checked Then
                    typesRele(0, 1) = CUInt(ConvTypeZoneToTRele(typesZones(activeColumn)))
                End If
        End Select

        ' Same all-clear test as for relay one. When it holds, the default type is restored and
        ' every zone flag in row 1 is set to True.
        If (cbZone1OnRele2.Checked = False) And (cbZone2OnRele2.Checked = False) And (cbZone3OnRele2.Checked = False) Then
            If (cbZone4OnRele2.Checked = False) And (cbZone5OnRele2.Checked = False) And (cbZone6OnRele2.Checked = False) Then
                If (cbZone7OnRele2.Checked = False) And (cbZone8OnRele2.Checked = False) And (cbZone9OnRele2.Checked = False) Then
                    typesRele(0, 1) = CUInt(defaultTypesRele(1))
                    For i = 0 To 8
                        enabledZoneOnRele(1, i) = True
                    Next
                    ' Skips only SetEnabledZoneOnRele(1); BacklightRele still runs on both paths.
                    GoTo met
                End If
            End If
        End If
        SetEnabledZoneOnRele(1)
met:
        RefreshTypeRele2()
        ShowEnabledZoneOnRele(1)
        ' Called last, after the flags and the label are up to date. The first argument is always
        ' the fixed value 2.
        BacklightRele(2, activeColumn)
    End Sub

    ''' <summary>
    ''' Resets the back colour of the previously highlighted zone column. Neither numRow nor the
    ''' Select on numCol affects the result; only the comparison of numCol with oldBackLightColumn
    ''' matters.
    ''' </summary>
    Private Sub BacklightRele(ByVal numRow As Integer, ByVal numCol As Integer)
        Select Case numRow
            Case 0
            Case 1
            Case 2
        End Select
        Select Case numCol
            Case 0
            Case 1
            Case 2
        End Select
        ' A value of -1 in oldBackLightColumn means no column is recorded, so nothing is reset,
        ' and a recorded column equal to numCol is also left as it is. Example: oldBackLightColumn
        ' 2 and numCol 5 reset columnZone3.
        If oldBackLightColumn <> -1 Then
            If oldBackLightColumn <> numCol Then
                Select Case oldBackLightColumn
                    Case 0
                        ' Every case uses the same fixed colour value; only the target panel
                        ' differs.
                        columnZone1.BackColor = Color.FromArgb(16777216)
                    Case 1
                        columnZone2.BackColor = Color.FromArgb(16777216)
                    Case 2
                        columnZone3.BackColor = Color.FromArgb(16777216)
                    Case 3
                        columnZone4.BackColor = Color.FromArgb(16777216)
                    Case 4
                        columnZone5.BackColor = Color.FromArgb(16777216)
                    Case 5
                        columnZone6.BackColor = Color.FromArgb(16777216)
                    Case 6
                        columnZone7.BackColor = Color.FromArgb(16777216)
                    Case 7
                        columnZone8.BackColor = Color.FromArgb(16777216)
                    Case 8
                        columnZone9.BackColor = Color.FromArgb(16777216)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same code-to-label table as RefreshTypeRele1, applied to typesRele(0, 1) and lbTypeRele2;
    ''' unrecognised codes leave the label unchanged.
    ''' </summary>
    Private Sub RefreshTypeRele2()
        Select Case typesRele(0, 1)
            Case 0
                lbTypeRele2.ForeColor = Color.Green
                lbTypeRele2.Text = " Тревога"
            Case 1
                lbTypeRele2.ForeColor = Color.Red
                lbTypeRele2.Text = " Пожар"
            Case 10
                lbTypeRele2.ForeColor = Color.Purple
                lbTypeRele2.Text = " Неисправность"
            Case 13
                lbTypeRele2.ForeColor = Color.Blue
                lbTypeRele2.Text = " Технологический"
            Case 20
                lbTypeRele2.ForeColor = Color.MediumSeaGreen
                lbTypeRele2.Text = " Дистанционное"
            Case 255
                lbTypeRele2.ForeColor = Color.YellowGreen
                lbTypeRele2.Text = " ?"
        End Select
    End Sub

    ''' <summary>
    ''' Relay-three counterpart, writing row 2 of typesZonesOnRele and column 2 of typesRele.
    ''' CheckBox2 shares this handler and, like CheckBox3 for relay one, triggers only the
    ''' recomputation.
    ''' </summary>
    Private Sub cbZone1To9OnRele3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZone1OnRele3.Click, cbZone2OnRele3.Click, cbZone3OnRele3.Click, cbZone4OnRele3.Click, cbZone5OnRele3.Click, cbZone6OnRele3.Click, cbZone7OnRele3.Click, cbZone8OnRele3.Click, cbZone9OnRele3.Click, CheckBox2.Click
        Select Case sender.Name
            Case "cbZone1OnRele3"
                typesZonesOnRele(2, 0) = cbZone1OnRele3.Checked
                If cbZone1OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(0)))
                End If
            Case "cbZone2OnRele3"
                typesZonesOnRele(2, 1) = cbZone2OnRele3.Checked
                If cbZone2OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(1)))
                End If
            Case "cbZone3OnRele3"
                typesZonesOnRele(2, 2) = cbZone3OnRele3.Checked
                If cbZone3OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(2)))
                End If
            Case "cbZone4OnRele3"
                typesZonesOnRele(2, 3) = cbZone4OnRele3.Checked
                If cbZone4OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(3)))
                End If
            Case "cbZone5OnRele3"
                typesZonesOnRele(2, 4) = cbZone5OnRele3.Checked
                If cbZone5OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(4)))
                End If
            Case "cbZone6OnRele3"
                typesZonesOnRele(2, 5) = cbZone6OnRele3.Checked
                If cbZone6OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(5)))
                End If
            Case "cbZone7OnRele3"
                typesZonesOnRele(2, 6) = cbZone7OnRele3.Checked
                If cbZone7OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(6)))
                End If
            Case "cbZone8OnRele3"
                typesZonesOnRele(2, 7) = cbZone8OnRele3.Checked
                If cbZone8OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(7)))
                End If
            Case "cbZone9OnRele3"
                typesZonesOnRele(2, 8) = cbZone9OnRele3.Checked
                If cbZone9OnRele3.Checked Then
                    typesRele(0, 2) = CUInt(ConvTypeZoneToTRele(typesZones(8)))
                End If
        End Select
        ' When all nine relay-three boxes are clear, the default type from defaultTypesRele(2) is
        ' restored.
        If (cbZone1OnRele3.Checked = False) And (cbZone2OnRele3.Checked = False) And (cbZone3OnRele3.Checked = False) Then
            If (cbZone4OnRele3.Checked = False) And (cbZone5OnRele3.Checked = False) And (cbZone6OnRele3.Checked = False) Then
                If (cbZone7OnRele3.Checked = False) And (cbZone8OnRele3.Checked = False) And (cbZone9OnRele3.Checked = False) Then
                    typesRele(0, 2) = CUInt(defaultTypesRele(2))
                    ' As with relay one, all nine flags of enabledZoneOnRele(2, ...) are reset here.
                    For i = 0 To 8
                        enabledZoneOnRele(2, i) = True
                    Next
                    ' As for relay one, this skips SetEnabledZoneOnRele so the flags just set stay
                    ' True.
                    GoTo met
                End If
            End If
        End If
        SetEnabledZoneOnRele(2)
met:
        RefreshTypeRele3()
        ShowEnabledZoneOnRele(2)
    End Sub

    ''' <summary>
    ''' Same table for typesRele(0, 2) and lbTypeRele3; unrecognised codes leave the label
    ''' unchanged.
    ''' </summary>
    Private Sub RefreshTypeRele3()
        Select Case typesRele(0, 2)
            Case 0
                lbTypeRele3.ForeColor = Color.Green
                lbTypeRele3.Text = " Тревога"
            Case 1
                lbTypeRele3.ForeColor = Color.Red
                lbTypeRele3.Text = " Пожар"
            Case 10
                lbTypeRele3.ForeColor = Color.Purple
                lbTypeRele3.Text = " Неисправность"
            Case 13
                lbTypeRele3.ForeColor = Color.Blue
                lbTypeRele3.Text = " Технологический"
            Case 20
                lbTypeRele3.ForeColor = Color.MediumSeaGreen
                lbTypeRele3.Text = " Дистанционное"
            Case 255
                lbTypeRele3.ForeColor = Color.YellowGreen
                lbTypeRele3.Text = "?"
        End Select
    End Sub

    ''' <summary>
    ''' Table for relay four. Besides the shared codes it also recognises 14, shown in blue like 13
    ''' but with its own text.
    ''' </summary>
    Private Sub RefreshTypeRele4()
        Select Case typesRele(0, 3)
            Case 0
                lbTypeRele4.ForeColor = Color.Green
                lbTypeRele4.Text = " Тревога"
            Case 1
                lbTypeRele4.ForeColor = Color.Red
                lbTypeRele4.Text = " Пожар"
            Case 10
                lbTypeRele4.ForeColor = Color.Purple
                lbTypeRele4.Text = " Неисправность"
            Case 13
                lbTypeRele4.ForeColor = Color.Blue
                lbTypeRele4.Text = " Технологический"
            Case 20
                lbTypeRele4.ForeColor = Color.MediumSeaGreen
                lbTypeRele4.Text = " Дистанционное"
            Case 14
                lbTypeRele4.ForeColor = Color.Blue
                lbTypeRele4.Text = " Оповещение"
            Case 255
                lbTypeRele4.ForeColor = Color.YellowGreen
                lbTypeRele4.Text = "?"
        End Select
    End Sub


    ''' <summary>
    ''' Converts a zone type code into the relay type code used by the zone handlers. Types 0, 1 and
    ''' 6 give 0, type 2 gives 1, type 3 gives 13 and type 4 gives 255. Any other value, such as 5,
    ''' also gives 0 because tr starts at 0. The outputs are therefore limited to 0, 1, 13 and 255,
    ''' all of which the RefreshTypeRele methods can display.
    ''' </summary>
    Private Function ConvTypeZoneToTRele(ByVal typeZone As Integer) As Integer
        Dim tr As Integer = 0
        Select Case typeZone
            Case 0, 1, 6
                tr = 0
            Case 2
                tr = 1
            Case 3
                tr = 13
            Case 4
                tr = 255
        End Select
        ConvTypeZoneToTRele = tr
        Exit Function
    End Function


End Class
