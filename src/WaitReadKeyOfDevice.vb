' Waits for a key file to appear in the device folder, polling on each Timer2 tick and closing the
' form once the file exists or the tick limit is reached.
Imports System.IO
Imports AllaLin.PrjConstants

Public Class WaitReadKeyOfDevice

    Dim pathToFile As String = ""
    Dim calcTick As Integer = 0
    Const maxTick As Integer = 30

    ''' <summary>
    ''' Stays 123 until the first tick; 1 means the file was found, 222 means it was not yet found.
    ''' </summary>
    Public resWork As Integer = 123

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If File.Exists(pathToFile + "\" & fileTMCode) Then
            resWork = 1
            Timer2.Enabled = False
            Me.Close()
        Else
            resWork = 222
            calcTick = calcTick + 1
            ' On the thirtieth miss the timer stops and the form closes with resWork still 222.
            If calcTick = maxTick Then
                Timer2.Enabled = False
                MsgBox("Внимание! Время ввода очередного ключа истекло. На чтение ключа отводится 30 секунд.")
                Me.Close()
            End If
        End If


    End Sub

    Private Sub WaitReadKeyOfDevice_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        pathToFile = getPathToDeviceVSPKGSM()
        Timer2.Enabled = True
        calcTick = 0

    End Sub
End Class
