' Part of the Reles form that shows the stored zone assignments for one relay as checkboxes and
' gives the fourth relay's default button its handler. typesZonesOnRele is read as a grid with the
' relay in the first index (0 to 3) and the zone in the second (0 to 8). Each relay has its own
' group of nine checkboxes, and one call fills only the group chosen by numRele.
Partial Public Class Reles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button does no work of its own and leaves everything to DefaultRele4.
    ''' </summary>
    Private Sub btnDefaultRele4_Click(sender As System.Object, e As System.EventArgs) Handles btnDefaultRele4.Click
        DefaultRele4()
    End Sub

    ''' <summary>
    ''' numRele is zero-based, so 0 fills the controls ending in OnRele1 and 3 fills those ending in
    ''' OnRele4. Any value outside 0 to 3 matches no Case and leaves the screen unchanged, so
    ''' refreshing all four relays takes four calls.
    ''' </summary>
    Private Sub RefreshZoneOnReleToScreen(ByVal numRele As Integer) 'обновление галочек для зон на реле

        Select Case numRele
            Case 0
                ' The second index is the zone number minus one, so typesZonesOnRele(0, 8) sets
                ' cbZone9OnRele1.
                cbZone1OnRele1.Checked = typesZonesOnRele(0, 0)
                cbZone2OnRele1.Checked = typesZonesOnRele(0, 1)
                cbZone3OnRele1.Checked = typesZonesOnRele(0, 2)
                cbZone4OnRele1.Checked = typesZonesOnRele(0, 3)
                cbZone5OnRele1.Checked = typesZonesOnRele(0, 4)
                cbZone6OnRele1.Checked = typesZonesOnRele(0, 5)
                cbZone7OnRele1.Checked = typesZonesOnRele(0, 6)
                cbZone8OnRele1.Checked = typesZonesOnRele(0, 7)
                cbZone9OnRele1.Checked = typesZonesOnRele(0, 8)
            Case 1
                cbZone1OnRele2.Checked = typesZonesOnRele(1, 0)
                cbZone2OnRele2.Checked = typesZonesOnRele(1, 1)
                cbZone3OnRele2.Checked = typesZonesOnRele(1, 2)
                cbZone4OnRele2.Checked = typesZonesOnRele(1, 3)
                cbZone5OnRele2.Checked = typesZonesOnRele(1, 4)
                cbZone6OnRele2.Checked = typesZonesOnRele(1, 5)
                cbZone7OnRele2.Checked = typesZonesOnRele(1, 6)
                cbZone8OnRele2.Checked = typesZonesOnRele(1, 7)
                cbZone9OnRele2.Checked = typesZonesOnRele(1, 8)
            Case 2
                cbZone1OnRele3.Checked = typesZonesOnRele(2, 0)
                cbZone2OnRele3.Checked = typesZonesOnRele(2, 1)
                cbZone3OnRele3.Checked = typesZonesOnRele(2, 2)
                cbZone4OnRele3.Checked = typesZonesOnRele(2, 3)
                cbZone5OnRele3.Checked = typesZonesOnRele(2, 4)
                cbZone6OnRele3.Checked = typesZonesOnRele(2, 5)
                cbZone7OnRele3.Checked = typesZonesOnRele(2, 6)
                cbZone8OnRele3.Checked = typesZonesOnRele(2, 7)
                cbZone9OnRele3.Checked = typesZonesOnRele(2, 8)

            Case 3
                ' The fourth relay is row 3, so typesZonesOnRele(3, 0) sets cbZone1OnRele4.
                cbZone1OnRele4.Checked = typesZonesOnRele(3, 0)
                cbZone2OnRele4.Checked = typesZonesOnRele(3, 1)
                cbZone3OnRele4.Checked = typesZonesOnRele(3, 2)
                cbZone4OnRele4.Checked = typesZonesOnRele(3, 3)
                cbZone5OnRele4.Checked = typesZonesOnRele(3, 4)
                cbZone6OnRele4.Checked = typesZonesOnRele(3, 5)
                cbZone7OnRele4.Checked = typesZonesOnRele(3, 6)
                cbZone8OnRele4.Checked = typesZonesOnRele(3, 7)
                cbZone9OnRele4.Checked = typesZonesOnRele(3, 8)
        End Select

    End Sub

End Class
