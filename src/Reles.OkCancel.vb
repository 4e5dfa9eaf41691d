' Handles the end of editing relay settings on the form. Cancel rolls the zone flags, type codes
' and remote-control check boxes back to their saved copies and redraws them. OK reads the type
' labels back into codes, packs the checked zones of each relay into a bitmask, and writes both to
' the device's database row. Both handlers put the form back into view mode and record which
' button ended editing in PrjConstants.endBttnPrsExtForm. The shared arrays typesRele (row 0 holds
' type codes, row 1 holds zone masks) and typesZonesOnRele carry state between the zone check box
' handler, these buttons and the refresh routines.
Partial Public Class Reles
    Inherits System.Windows.Forms.Form

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim iRele As Integer, iZone As Integer

        btnDefaultRele1.Enabled = False
        btnDefaultRele2.Enabled = False
        btnDefaultRele3.Enabled = False
        btnDefaultRele4.Enabled = False
        btnDefaultReleAll.Enabled = False


        ' Cancel copies from the save arrays unconditionally, so they must already hold the values
        ' from before editing; six zone columns per relay are restored here.
        For iRele = 0 To PrjConstants.maxNRele - 1
            For iZone = 0 To 5
                typesZonesOnRele(iRele, iZone) = typeSaveZonesOnRele(iRele, iZone)
            Next
        Next

        '----------------------- Для хранения типов реле перед изменением

        For iRele = 0 To PrjConstants.maxNRele - 1
            ' Only row 0 (the type codes) is restored; row 1, the zone masks, is rebuilt from
            ' typesZonesOnRele whenever OK is pressed.
            typesRele(0, iRele) = typesSaveNameRele(iRele)
        Next

        ' Режим управления

        distCtrlRele1.Checked = typesSaveRele(0)
        ' Each remote-control check box for relays 1 to 4 takes back its saved Boolean.
        distCtrlRele2.Checked = typesSaveRele(1)
        distCtrlRele3.Checked = typesSaveRele(2)
        distCtrlRele4.Checked = typesSaveRele(3)

        ' The zone boxes are redrawn from the restored flags before the type labels, so the screen
        ' matches the restored data before edit mode is left.
        For iRele = 0 To PrjConstants.maxNRele - 1
            RefreshZoneOnReleToScreen(iRele)
        Next

        RefreshTypeRele1()
        RefreshTypeRele2()
        RefreshTypeRele3()
        RefreshTypeRele4()

        ' A value of 1 marks Cancel as the button that ended editing; OK sets 2.
        PrjConstants.endBttnPrsExtForm = 1
        panelCtrlEnabled.Enabled = False
        panelCtrlDistEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False
    End Sub

    ''' <summary>
    ''' Maps relay type label text to the numeric code written to the database; some codes accept
    ''' two spellings, e.g. "Пожар" and "Пож" both give 1.
    ''' </summary>
    Private Function ConvReleTypeSTRToDig(ByVal typeRele As String) As UInt32
        Dim typeZoneSTR As String, typeZoneDIG As UInt32

        ' Any text not listed, including an empty label, leaves 999 as the result.
        typeZoneDIG = 999
        typeZoneSTR = typeRele

        Select Case typeZoneSTR
            Case "Тревога", "Точка доступа"
                typeZoneDIG = 0
            Case "Пожар", "Пож"
                typeZoneDIG = 1
            Case "Неисправность"
                typeZoneDIG = 10
            Case "Технологический"
                typeZoneDIG = 13
            Case "Дистанционное"
                typeZoneDIG = 20
            Case "Оповещение"
                typeZoneDIG = 14
            Case "Альт. логика реле", "Альтерн. логика"
                typeZoneDIG = 11
        End Select
        ConvReleTypeSTRToDig = typeZoneDIG
    End Function

    Private Sub ReadTypeReleOnScr(ByRef arrRele As UInt32(,))
        Dim i As Integer
        Dim iStr As String

        ' Only indexes 0 to 3 have labels, so any higher index up to maxNRele - 1 is left
        ' unchanged; Mid(..., 1) returns the whole trimmed text, e.g. "  Пожар " gives code 1.
        For i = 0 To PrjConstants.maxNRele - 1
            iStr = ""
            Select Case i
                Case 0
                    arrRele(0, i) = Me.ConvReleTypeSTRToDig(Mid(Trim(lbTypeRele1.Text), 1))
                Case 1
                    arrRele(0, i) = Me.ConvReleTypeSTRToDig(Mid(Trim(lbTypeRele2.Text), 1))
                Case 2
                    arrRele(0, i) = Me.ConvReleTypeSTRToDig(Mid(Trim(lbTypeRele3.Text), 1))
                Case 3
                    arrRele(0, i) = Me.ConvReleTypeSTRToDig(Mid(Trim(lbTypeRele4.Text), 1))
            End Select
        Next
    End Sub


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim sqlQstr As String = ""
        Dim rc As Integer = 999
        Dim iZone As Integer
        Dim iRele As Integer

        btnDefaultRele1.Enabled = False
        btnDefaultRele2.Enabled = False
        btnDefaultRele3.Enabled = False
        btnDefaultRele4.Enabled = False
        btnDefaultReleAll.Enabled = False
        panelCtrlEnabled.Enabled = False
        panelCtrlDistEnabled.Enabled = False
        btnChange.Enabled = True
        btnCancel.Enabled = False
        btnOk.Enabled = False

        PrjConstants.endBttnPrsExtForm = 2

        ' Row 0 is overwritten with whatever the four type labels currently show, so the labels
        ' decide the saved type codes.
        ReadTypeReleOnScr(typesRele)

        ' Перезагружаем номера зон на реле
        typesRele(1, 0) = 0
        ' The masks are zeroed first because the loop below adds bits; without the reset, a second
        ' OK would add onto the previous masks.
        typesRele(1, 1) = 0
        typesRele(1, 2) = 0
        typesRele(1, 3) = 0

        ' Перезагружаем номера зон на реле
        For iRele = 0 To PrjConstants.maxNRele - 1
            For iZone = 0 To 5
                ' тип зоны по номеру зоны
                If typesZonesOnRele(iRele, iZone) Then
                    ' Zone n contributes bit n, and on a zeroed row each bit is added at most
                    ' once, so the addition acts as OR; e.g. zones 0 and 2 checked give 1 + 4 = 5.
                    ' With zones 0 to 5 the mask is at most 63.
                    typesRele(1, iRele) = CType(typesRele(1, iRele) + (1 << iZone), UInt32)
                End If
            Next
        Next

        ' The codes and masks go into the statement as decimal numbers, and codeDevice selects the
        ' device row; a label the converter did not recognise is stored as 999.
        sqlQstr = "UPDATE Приборы SET Приборы.ТипРеле1 = " & typesRele(0, 0) & ", " & _
                                     "Приборы.ТипРеле2 = " & typesRele(0, 1) & ", " & _
                                     "Приборы.ТипРеле3 = " & typesRele(0, 2) & ", " & _
                                     "Приборы.ТипРеле4 = " & typesRele(0, 3) & ", " & _
                                     "Приборы.Реле1 = " & typesRele(1, 0) & ", " & _
                                     "Приборы.Реле2 = " & typesRele(1, 1) & ", " & _
                                     "Приборы.Реле3 = " & typesRele(1, 2) & ", " & _
                                     "Приборы.Реле4 = " & typesRele(1, 3) & _
                             " WHERE Приборы.КодПРИБОРА=" & codeDevice

        ' The global type codes below are assigned after this call whatever rc holds.
        rc = dataIO_DB.MakeNonReaderQuery_ChkErr(sqlQstr)
        ' The global fields publish the new type codes outside this form.
        PrjConstants.globTypeRele1 = typesRele(0, 0)
        PrjConstants.globTypeRele2 = typesRele(0, 1)
        PrjConstants.globTypeRele3 = typesRele(0, 2)
        PrjConstants.globTypeRele4 = typesRele(0, 3)
    End Sub

    Private Sub Reles_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Re-enables the alternative-logic control on ExtParamOnDevice whenever this form closes,
        ' whichever button ended editing.
        ExtParamOnDevice.altLogicRele.Enabled = True
    End Sub

    Private Sub cbZone1To9OnRele4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZone2OnRele4.Click, cbZone1OnRele4.Click, cbZone3OnRele4.Click, cbZone4OnRele4.Click, cbZone5OnRele4.Click, cbZone6OnRele4.Click, cbZone7OnRele4.Click, cbZone8OnRele4.Click, cbZone9OnRele4.Click, CheckBox1.Click
        Dim iCnt As Integer

        ' The Name of sender is read late-bound; CheckBox1 matches no case, so its click only runs
        ' the all-cleared test and the refresh below.
        Select Case sender.Name
            Case "cbZone1OnRele4"
                ' Checking a zone overwrites relay 4's type with the type derived from that zone,
                ' so the zone checked last wins; clearing a box leaves the type as it is until
                ' every box is cleared.
                typesZonesOnRele(3, 0) = Me.cbZone1OnRele4.Checked
                If Me.cbZone1OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(0)), UInt32)
                End If
            Case "cbZone2OnRele4"
                typesZonesOnRele(3, 1) = Me.cbZone2OnRele4.Checked
                If Me.cbZone2OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(1)), UInt32)
                End If
            Case "cbZone3OnRele4"
                typesZonesOnRele(3, 2) = Me.cbZone3OnRele4.Checked
                If Me.cbZone3OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(2)), UInt32)
                End If
            Case "cbZone4OnRele4"
                typesZonesOnRele(3, 3) = Me.cbZone4OnRele4.Checked
                If Me.cbZone4OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(3)), UInt32)
                End If
            Case "cbZone5OnRele4"
                typesZonesOnRele(3, 4) = Me.cbZone5OnRele4.Checked
                If Me.cbZone5OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(4)), UInt32)
                End If
            Case "cbZone6OnRele4"
                typesZonesOnRele(3, 5) = Me.cbZone6OnRele4.Checked
                If Me.cbZone6OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(5)), UInt32)
                End If
            Case "cbZone7OnRele4"
                typesZonesOnRele(3, 6) = Me.cbZone7OnRele4.Checked
                If Me.cbZone7OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(6)), UInt32)
                End If
            Case "cbZone8OnRele4"
                typesZonesOnRele(3, 7) = Me.cbZone8OnRele4.Checked
                If Me.cbZone8OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(7)), UInt32)
                End If
            Case "cbZone9OnRele4"
                typesZonesOnRele(3, 8) = Me.cbZone9OnRele4.Checked
                If Me.cbZone9OnRele4.Checked Then
                    typesRele(0, 3) = CType(Me.ConvTypeZoneToTRele(typesZones(8)), UInt32)
                End If
        End Select

        ' When no zone is checked, relay 4 falls back to its default type, and all nine zone
        ' columns are marked enabled again.
        If Not (Me.cbZone1OnRele4.Checked Or Me.cbZone2OnRele4.Checked Or _
            Me.cbZone3OnRele4.Checked Or Me.cbZone4OnRele4.Checked Or Me.cbZone5OnRele4.Checked Or _
            Me.cbZone6OnRele4.Checked Or Me.cbZone7OnRele4.Checked Or Me.cbZone8OnRele4.Checked Or _
            Me.cbZone9OnRele4.Checked) Then

            typesRele(0, 3) = CType(defaultTypesRele(3), UInt32)

            For iCnt = 0 To 8
                enabledZoneOnRele(3, iCnt) = True
            Next
        Else
            ' With at least one zone checked, SetEnabledZoneOnRele recomputes which zone columns
            ' stay selectable for relay 4, index 3.
            SetEnabledZoneOnRele(3)
        End If

        ' Redraws relay 4's type label and the enabled state of its zone boxes after both arrays
        ' have been updated.
        RefreshTypeRele4()
        Me.ShowEnabledZoneOnRele(3)
    End Sub

End Class
