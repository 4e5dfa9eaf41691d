Imports System.IO
Imports AllaLin.PrjConstants

''' <summary>
''' Shown after the program has put a request file (TIME-GSM.TXT, GET-INF.TXT or SET-INF.TXT) in
''' the device root. The device removes each request file once it has acted on it, so the form
''' closes when none of them is left, after maxTick seconds, or at once when no device is found.
''' The callers check the result files themselves after it closes.
''' </summary>
Public Class WaitRestartDevice

    Dim pathToDevice As String = ""
    Dim calcTick As Integer = 0
    Const maxTick As Integer = 30

    ReadOnly requestFiles() As String = {"TIME-GSM.TXT", "GET-INF.TXT", "SET-INF.TXT"}

    ' The device root ends with a separator, so the names are appended directly.
    Private Function IsRequestPending() As Boolean
        For Each nameFile As String In requestFiles
            If File.Exists(pathToDevice & nameFile) Then Return True
        Next
        Return False
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        calcTick = calcTick + 1
        ' With the 1000 ms interval, maxTick ticks give the device 30 seconds.
        If Not IsRequestPending() Or calcTick >= maxTick Then
            Timer1.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub WaitRestartDevice_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        pathToDevice = getPathToDeviceVSPKGSM()
        calcTick = 0
        Timer1.Enabled = (pathToDevice <> "")
    End Sub

    Private Sub WaitRestartDevice_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Without a device there is nothing to wait for.
        If pathToDevice = "" Then Me.Close()
    End Sub

    Private Sub WaitRestartDevice_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
    End Sub
End Class
