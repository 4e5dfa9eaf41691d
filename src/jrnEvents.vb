Imports System.IO
Imports System.Text
Imports AllaLin.PrjConstants

''' <summary>
''' Shows the events the device recorded. The device keeps them in JOURNAL.TXT in its root, one
''' event a line as "dd.MM.yyyy HH:mm:ss;text", code page 1251. No file gives an empty list.
''' </summary>
Public Class jrnEvents

    Const fileJournal As String = "JOURNAL.TXT"

    Private Sub jrnEvents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim pathToDevice As String = getPathToDeviceVSPKGSM()
        Dim inText As String

        lvJournal.Items.Clear()
        ' The device root ends with a separator, so the name is appended directly.
        If pathToDevice <> "" AndAlso File.Exists(pathToDevice & fileJournal) Then
            lvJournal.BeginUpdate()
            Try
                ' The device may be appending to the journal while it is read.
                Using FS As New FileStream(pathToDevice & fileJournal, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                      FR As New StreamReader(FS, Encoding.GetEncoding(1251))
                    inText = FR.ReadLine()
                    Do While inText IsNot Nothing
                        AddJournalLine(inText)
                        inText = FR.ReadLine()
                    Loop
                End Using
            Catch ex As Exception
                MsgBox("Внимание! Ошибка чтения журнала событий из прибора! " & ex.Message, MsgBoxStyle.Critical, "Внимание!")
            End Try
            lvJournal.EndUpdate()
        End If

        lbEmpty.Visible = (lvJournal.Items.Count = 0)
    End Sub

    ''' <summary>
    ''' The date and time are the text before the first ";", the event the text after it. A line
    ''' without ";" is shown as an event with no date; blank lines are skipped.
    ''' </summary>
    Private Sub AddJournalLine(line As String)
        Dim posSep As Integer
        Dim item As ListViewItem

        If line.Trim() = "" Then Exit Sub

        posSep = line.IndexOf(";"c)
        If posSep >= 0 Then
            item = New ListViewItem(line.Substring(0, posSep).Trim())
            item.SubItems.Add(line.Substring(posSep + 1).Trim())
        Else
            item = New ListViewItem("")
            item.SubItems.Add(line.Trim())
        End If
        lvJournal.Items.Add(item)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
