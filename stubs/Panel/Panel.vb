' Заменитель приёмно-контрольного прибора: эта программа стоит на его месте; сам прибор
' подключается к компьютеру по USB и виден как съёмный диск.
' It stands in for the alarm panel plugged in over USB: it plays the panel's side of the file
' exchange on a folder that the configurator takes for the panel's drive (ALLALIN_DEVICE_DIR).
'
'   mono Panel.exe <папка>                    обслуживает папку (опрос каждые 200 мс), пока не остановят
'   mono Panel.exe <папка> key <12 hex-цифр>  касание ключом считывателя: пишет файл кода ключа
'
' Without <папка> the folder is taken from ALLALIN_DEVICE_DIR.
Imports System.Threading

Module Panel

    Const cfgDirName As String = "CFG"
    ''' <summary>
    ''' The configuration the panel holds: the last CFG\Load.txt it took, kept byte for byte (code
    ''' page 1251), so a restarted stand-in still holds it.
    ''' </summary>
    Const heldFileName As String = ".held"
    ''' <summary>
    ''' Present while key reading is started. A file, so that the "key" command (another process)
    ''' sees the state of the serving process.
    ''' </summary>
    Const keyReadingFileName As String = ".tm"
    ''' <summary>
    ''' The panel clock, as last set through TIME-GSM.TXT ("dd.MM.yyyy HH:mm:ss").
    ''' </summary>
    Const clockFileName As String = ".clock"
    Const journalFileName As String = "JOURNAL.TXT"
    ''' <summary>
    ''' Same name as PrjConstants.fileTMCode of the configurator.
    ''' </summary>
    Const fileTMCode As String = "TM-CODE.TXT"
    Const pollInterval As Integer = 200

    Private ReadOnly cp1251 As Encoding = Encoding.GetEncoding(1251)

    Function Main(ByVal args() As String) As Integer
        Dim root As String

        If args.Length >= 1 Then
            root = args(0)
        Else
            root = Environment.GetEnvironmentVariable("ALLALIN_DEVICE_DIR")
        End If
        If root Is Nothing OrElse Trim(root) = "" Then
            Console.Error.WriteLine("Использование: Panel.exe <папка> [key <12 hex-цифр>]")
            Return 1
        End If

        Directory.CreateDirectory(root)

        If args.Length >= 2 Then
            If LCase(args(1)) = "key" And args.Length >= 3 Then
                Return TouchKey(root, args(2))
            End If
            Console.Error.WriteLine("Использование: Panel.exe <папка> [key <12 hex-цифр>]")
            Return 1
        End If

        GetCfgDir(root)
        Console.WriteLine("Прибор обслуживает папку " & root)
        ' Serves until the process is killed. A file still held by the configurator is simply
        ' tried again on the next poll.
        Do
            Try
                ServeOnce(root)
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
            Thread.Sleep(pollInterval)
        Loop
    End Function

    ''' <summary>
    ''' Handles every request file present in the folder root, each in turn, and removes it once
    ''' acted on. The reply is complete before its request file disappears.
    ''' </summary>
    Private Sub ServeOnce(ByVal root As String)
        Dim cfgDir As String = GetCfgDir(root)
        Dim request As String

        request = FindEntry(root, "TIME-GSM.TXT")
        If request IsNot Nothing Then
            ' The request carries no data: the clock takes the time the file was made at.
            File.WriteAllText(Path.Combine(cfgDir, clockFileName),
                              File.GetLastWriteTime(request).ToString("dd.MM.yyyy HH:mm:ss"), cp1251)
            WriteJournal(root, "Часы установлены")
            File.Delete(request)
        End If

        request = FindEntry(root, "SET-INF.TXT")
        If request IsNot Nothing Then
            ' CFG\Load.txt is taken, and left in place: the configurator checks for CFG\LOAD.TXT
            ' afterwards. The panel's FAT ignores case; a case-sensitive folder does not (nor does
            ' Mono's MONO_IOMAP), so that name is made to hold the taken file too.
            Dim loadFile As String = FindEntry(cfgDir, "LOAD.TXT")
            If loadFile IsNot Nothing Then
                Dim checkedFile As String = Path.Combine(cfgDir, "LOAD.TXT")
                File.Copy(loadFile, Path.Combine(cfgDir, heldFileName), True)
                If loadFile <> checkedFile AndAlso (Array.IndexOf(Directory.GetFiles(cfgDir), checkedFile) >= 0 OrElse Not File.Exists(checkedFile)) Then
                    File.Copy(loadFile, checkedFile, True)
                End If
                WriteJournal(root, "Конфигурация записана")
            Else
                WriteJournal(root, "Конфигурация не записана: нет файла LOAD.TXT")
            End If
            File.Delete(request)
        End If

        request = FindEntry(root, "GET-INF.TXT")
        If request IsNot Nothing Then
            Dim heldFile As String = Path.Combine(cfgDir, heldFileName)
            ' Written under the name the configurator reads, CFG\SAVE.TXT.
            Dim saveFile As String = Path.Combine(cfgDir, "SAVE.TXT")
            If File.Exists(heldFile) Then
                File.Copy(heldFile, saveFile, True)
                WriteJournal(root, "Конфигурация считана")
            Else
                ' No configuration held: there is nothing to report, so no SAVE.TXT either.
                If File.Exists(saveFile) Then File.Delete(saveFile)
                WriteJournal(root, "Конфигурация не считана: прибор не сконфигурирован")
            End If
            File.Delete(request)
        End If

        request = FindEntry(root, "START-TM.TXT")
        If request IsNot Nothing Then
            File.WriteAllText(Path.Combine(cfgDir, keyReadingFileName), "", cp1251)
            WriteJournal(root, "Начато чтение ключей")
            File.Delete(request)
        End If

        request = FindEntry(root, "STOP-TM.TXT")
        If request IsNot Nothing Then
            If File.Exists(Path.Combine(cfgDir, keyReadingFileName)) Then
                File.Delete(Path.Combine(cfgDir, keyReadingFileName))
            End If
            WriteJournal(root, "Чтение ключей завершено")
            File.Delete(request)
        End If
    End Sub

    ''' <summary>
    ''' A key touched the reader: writes the key-code file "0x&lt;12 hex digits&gt;" in the folder
    ''' root, as the configurator's ReadIDKeyInFileDevice reads it. Only while key reading is
    ''' started (returns 2 otherwise); a bad key ID returns 1.
    ''' </summary>
    Private Function TouchKey(ByVal root As String, ByVal keyID As String) As Integer
        Dim cfgDir As String = GetCfgDir(root)
        Dim tmpFile As String
        Dim codeFile As String

        keyID = UCase(Trim(keyID))
        If Mid(keyID, 1, 2) = "0X" Then keyID = Mid(keyID, 3)
        If keyID.Length <> 12 Then
            Console.Error.WriteLine("Код ключа должен состоять из 12 шестнадцатеричных цифр: " & keyID)
            Return 1
        End If
        For Each c As Char In keyID
            If "0123456789ABCDEF".IndexOf(c) < 0 Then
                Console.Error.WriteLine("Код ключа должен состоять из 12 шестнадцатеричных цифр: " & keyID)
                Return 1
            End If
        Next

        If Not File.Exists(Path.Combine(cfgDir, keyReadingFileName)) Then
            Console.Error.WriteLine("Чтение ключей не начато: ключ не считан.")
            Return 2
        End If

        ' Written aside and then moved in, so the configurator never sees a half-written file.
        tmpFile = Path.Combine(cfgDir, "TM-CODE.TMP")
        File.WriteAllText(tmpFile, "0x" & keyID & vbCrLf, cp1251)
        codeFile = FindEntry(root, fileTMCode)
        If codeFile IsNot Nothing Then File.Delete(codeFile)
        File.Move(tmpFile, Path.Combine(root, fileTMCode))
        WriteJournal(root, "Ключ считан")
        Console.WriteLine("Ключ считан: 0x" & keyID)
        Return 0
    End Function

    ''' <summary>
    ''' Returns the CFG folder of the panel, found whatever the case of its name, and creates it
    ''' when absent.
    ''' </summary>
    Private Function GetCfgDir(ByVal root As String) As String
        For Each d As String In Directory.GetDirectories(root)
            If String.Equals(Path.GetFileName(d), cfgDirName, StringComparison.OrdinalIgnoreCase) Then
                Return d
            End If
        Next
        Return Directory.CreateDirectory(Path.Combine(root, cfgDirName)).FullName
    End Function

    ''' <summary>
    ''' Returns the path of the file named fileName in folder, whatever the case of the name (the
    ''' panel's drive is FAT; Mono's MONO_IOMAP maps "\" but keeps the case the program wrote),
    ''' the most recently written one when there are several, or Nothing.
    ''' </summary>
    Private Function FindEntry(ByVal folder As String, ByVal fileName As String) As String
        Dim found As String = Nothing
        For Each f As String In Directory.GetFiles(folder)
            If String.Equals(Path.GetFileName(f), fileName, StringComparison.OrdinalIgnoreCase) Then
                If found Is Nothing OrElse File.GetLastWriteTimeUtc(f) > File.GetLastWriteTimeUtc(found) Then found = f
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' Appends one event to the panel journal in the folder root, code page 1251, one line
    ''' "dd.MM.yyyy HH:mm:ss;text". The serving process and the "key" command may write at once, so
    ''' a busy file is tried again a few times.
    ''' </summary>
    Private Sub WriteJournal(ByVal root As String, ByVal text As String)
        Dim journal As String = FindEntry(root, journalFileName)
        If journal Is Nothing Then journal = Path.Combine(root, journalFileName)
        For attempt As Integer = 1 To 10
            Try
                File.AppendAllText(journal, Now.ToString("dd.MM.yyyy HH:mm:ss") & ";" & text & vbCrLf, cp1251)
                Console.WriteLine(Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & text)
                Return
            Catch ex As IOException
                Thread.Sleep(50)
            End Try
        Next
    End Sub

End Module
