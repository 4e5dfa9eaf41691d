Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs test code on one long-lived UI thread: the program's default form instances belong to the
''' thread that made them, as they do in the running program.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    Public Sub Run(ByVal action As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each item In work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Lets the UI thread handle what is queued, for about ms milliseconds.</summary>
    Public Sub Pump(Optional ByVal ms As Integer = 50)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>The main form as the program makes it: the default instance, shown.</summary>
    Public Function StartMainForm() As AllaLin.mainFormVS
        Dim form = AllaLin.My.MyProject.Forms.mainFormVS
        form.Show()
        Pump()
        Return form
    End Function

    Public Sub CloseMainForm()
        If AllaLin.My.MyProject.Forms.m_mainFormVS IsNot Nothing Then
            AllaLin.My.MyProject.Forms.mainFormVS = Nothing
        End If
    End Sub

    ''' <summary>The program from its start: body gets the main form, which is closed afterwards.</summary>
    Public Sub WithProgram(ByVal body As Action(Of AllaLin.mainFormVS))
        Run(Sub()
                Try
                    body(StartMainForm())
                Finally
                    CloseMainForm()
                End Try
            End Sub)
    End Sub

    ''' <summary>The main form closed and started again, as the program after a restart.</summary>
    Public Function Restart() As AllaLin.mainFormVS
        CloseMainForm()
        Return StartMainForm()
    End Function

    ''' <summary>Acts in a modal form of the program while press opens it, then closes it; returns
    ''' the message texts in their order. Those inside the form get the answer from an inner
    ''' Dialogs (Mono does not tick a timer again while its own tick runs), the others OK.</summary>
    Public Function InDialog(Of T As Form)(ByVal press As Action, ByVal act As Action(Of T), Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Using d As New Dialogs()
            Dim inner As New List(Of String), at = 0
            d.OnForm(Of T)(Sub(f)
                               at = d.Texts.Count
                               Using m As New Dialogs(Function(text) answer)
                                   Try
                                       act(f)
                                   Finally
                                       inner.AddRange(m.Texts)
                                       f.Close()
                                   End Try
                               End Using
                           End Sub)
            press()
            Pump()
            d.Texts.InsertRange(at, inner)
            Return d.Texts
        End Using
    End Function

    ''' <summary>Calls a private member of the program, as its own events do.</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>Presses a control as a user does: mouse down, mouse up, click.</summary>
    Public Sub Press(ByVal control As Control)
        If Not control.Enabled OrElse Not control.Visible Then Throw New InvalidOperationException(control.Name & " cannot be pressed")
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
        For Each name In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, New Object() {args})
        Next
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, New Object() {EventArgs.Empty})
        Pump()
    End Sub

    ''' <summary>The program's settings opened by item: the boxes are pressed, then OK.</summary>
    Public Sub Settings(ByVal item As ToolStripItem, ByVal boxes As Func(Of AllaLin.setting, CheckBox()))
        Using d = New Dialogs().OnForm(Of AllaLin.setting)(Sub(f)
                                                               For Each box In boxes(f)
                                                                   Press(box)
                                                               Next
                                                               Press(f.btnOkSetting)
                                                           End Sub)
            item.PerformClick()
        End Using
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function
End Module

''' <summary>
''' Answers the modal message boxes the program opens: a UI-thread timer finds each one, records
''' its text and presses the button that the test's answer names.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly answer As Func(Of String, DialogResult)

    Public Sub New(Optional ByVal answer As Func(Of String, DialogResult) = Nothing)
        Me.answer = If(answer, Function(text) DialogResult.OK)
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private ReadOnly formActions As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly handled As New HashSet(Of Form)

    ''' <summary>The test's part in a modal form of the program, once each time it is shown.</summary>
    Public Function OnForm(Of T As Form)(ByVal action As Action(Of T)) As Dialogs
        formActions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(DirectCast(f, T))))
        Return Me
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        handled.RemoveWhere(Function(f) Not f.Visible)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            For Each pair In formActions
                If form.GetType() Is pair.Key AndAlso form.Visible AndAlso handled.Add(form) Then pair.Value.Invoke(form)
            Next
            If form.GetType().Name = "MessageBoxForm" AndAlso form.Visible Then
                Dim text = CStr(form.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form))
                Texts.Add(text)
                Console.WriteLine("MSGBOX: " & text)
                form.DialogResult = answer(text)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

''' <summary>
''' The tests' own database, where the program looks for it from the tests' folder: three folders
''' above the runner, in tests/DB_VGSM2019, made from the schema that ships with the program.
''' </summary>
Public Module TestDb
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", ".."))
    Public ReadOnly FilePath As String = Path.Combine(Root, "DB_VGSM2019", "ZalrariaGSM.vdb")
    Public ReadOnly SchemaPath As String = Path.Combine(Root, "..", "src", "DB_VGSM2019", "ZalrariaGSM.sql")

    Public Sub Create(Optional ByVal version As String = "2.0")
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        If File.Exists(FilePath) Then File.Delete(FilePath)
        Exec(File.ReadAllText(SchemaPath))
        Exec("UPDATE База SET ВерсияБазы = @p0", version)
    End Sub

    Public Sub Exec(ByVal sql As String, ParamArray values() As Object)
        Using conn = Open(), cmd = Command(conn, sql, values)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using conn = Open(), cmd = Command(conn, sql, values)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function Open() As SqliteConnection
        Dim conn As New SqliteConnection("Data Source=" & FilePath)
        conn.Open()
        Return conn
    End Function

    Private Function Command(ByVal conn As SqliteConnection, ByVal sql As String, ByVal values() As Object) As SqliteCommand
        Dim cmd As New SqliteCommand(sql, conn)
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function
End Module

''' <summary>Devices put into the tests' database through the program's own data layer.</summary>
Public Module Seed
    Public Function Db() As AllaLin.workWithDB
        Return New AllaLin.workWithDB("Provider= Microsoft.Jet.OLEDB.4.0; Data Source=" & TestDb.FilePath)
    End Function

    ''' <summary>A device of the program's type with its phones, partitions and zones, as
    ''' CreateNewDeviceTelCalls makes it; returns its code.</summary>
    Public Function Device(ByVal data As AllaLin.workWithDB, ByVal ordinal As UInteger, ByVal number As String, ByVal phone As String) As UInteger
        Dim order As Integer
        Dim code = CUInt(data.InsertNewDeviceToDB1(ordinal, data.ConvTypeDeviceTextToDig(AllaLin.PrjConstants.typesDevice(7), order), number, phone, data.GetOnlyDigitInStr(phone), ""))
        data.InsertNewTelCalls(code, False)
        data.InsertNewDivisions(code)
        data.InsertNewZones(code)
        Return code
    End Function

    ''' <summary>A fresh database with device 1 ("12", "+7 912-345-67-89"); setup adds what a test
    ''' needs through the same data layer. Returns the device's code.</summary>
    Public Function Fresh(Optional ByVal setup As Action(Of AllaLin.workWithDB, UInteger) = Nothing) As UInteger
        TestDb.Create()
        Dim data = Db()
        Dim code = Device(data, 1, "12", "+7 912-345-67-89")
        If setup IsNot Nothing Then setup(data, code)
        data.CloseConnectToDB()
        Return code
    End Function
End Module

''' <summary>
''' Answers the program's file dialogs (Mono's own dialog form), once each time one is shown: types
''' the file name and presses its save/open button, or presses Cancel when the name is Nothing.
''' </summary>
Public Class FileDialogs
    Implements IDisposable
    Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly handled As New HashSet(Of Form)

    Public Sub New(ByVal fileName As String)
        AddHandler timer.Tick, Sub()
                                   handled.RemoveWhere(Function(f) Not f.Visible)
                                   For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If form.GetType().Name <> "DialogForm" OrElse Not form.Visible OrElse Not handled.Add(form) Then Continue For
                                       Dim dialog = Ui.Field(form, "owner")
                                       Dim member = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)
                                       If fileName IsNot Nothing Then DirectCast(member("fileNameComboBox"), ComboBox).Text = fileName
                                       Ui.Press(DirectCast(member(If(fileName Is Nothing, "cancelButton", "openSaveButton")), Button))
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
