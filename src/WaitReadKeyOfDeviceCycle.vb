Imports System.IO
Imports AllaLin.PrjConstants

''' <summary>
''' One pass of reading keys through the device; the caller shows the same instance again for
''' every key. Tag tells the caller how the pass ended: 1 when the device wrote the key-code file,
''' 2222 on "Завершить" or after maxTick seconds without a key, 4444 on "Отмена", the close box or
''' when the device is gone.
''' </summary>
Public Class WaitReadKeyOfDeviceCycle

    Dim calcTick As Integer = 0
    Const maxTick As Integer = 30

    ' Each showing starts a new count, because Load runs only for the first one.
    Private Sub WaitReadKeyOfDeviceCycle_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            calcTick = 0
            Me.Tag = Nothing
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim pathToFile As String = getPathToDeviceVSPKGSM()

        If pathToFile = "" Then
            CloseWithTag(4444)
        ElseIf File.Exists(pathToFile + "\" & fileTMCode) Then
            CloseWithTag(1)
        Else
            calcTick = calcTick + 1
            ' With the 1000 ms interval, 30 misses make the 30 seconds the caller's prompt quotes.
            If calcTick >= maxTick Then CloseWithTag(2222)
        End If
    End Sub

    Private Sub CloseWithTag(result As Integer)
        Timer2.Enabled = False
        Me.Tag = result
        Me.Close()
    End Sub

    Private Sub btnFinish_Click(sender As Object, e As EventArgs) Handles btnFinish.Click
        CloseWithTag(2222)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CloseWithTag(4444)
    End Sub

    ' The caller reads Tag after every pass: a pass closed by the close box counts as "Отмена".
    Private Sub WaitReadKeyOfDeviceCycle_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer2.Enabled = False
        If Me.Tag Is Nothing Then Me.Tag = 4444
    End Sub
End Class
