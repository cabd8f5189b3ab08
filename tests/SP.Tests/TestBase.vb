<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's code on one UI thread, answers its message boxes and gives every test a
''' fresh copy of a database that the program's own upgrade has made.
''' </summary>
Public Module UI
    ''' <summary>
    ''' Run adds work to this queue and Pump takes it in order, so all program code runs on one
    ''' thread, one item at a time.
    ''' </summary>
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private UIThread As Threading.Thread
    ''' <summary>
    ''' Shared by all tests: the reply to Yes/No and Cancel prompts and the texts of the answered
    ''' boxes, both reset by each TestBase constructor.
    ''' </summary>
    Public Answer As MsgBoxResult = MsgBoxResult.Yes
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Starts the STA background thread on first use, then queues the action so that any exception
    ''' is kept and Done is always set; it waits up to three minutes, reporting the messages seen so
    ''' far on timeout, and rethrows a failure with the original as inner exception.
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        If UIThread Is Nothing Then
            UIThread = New Threading.Thread(AddressOf Pump)
            UIThread.SetApartmentState(Threading.ApartmentState.STA)
            UIThread.IsBackground = True
            UIThread.Start()
        End If
        Dim Failure As Exception = Nothing
        Dim Done As New Threading.ManualResetEvent(False)
        Work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         Failure = ex
                     Finally
                         Done.Set()
                     End Try
                 End Sub)
        If Not Done.WaitOne(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI work did not finish: " & String.Join(" | ", Messages))
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    Private Sub Pump()
        ' ThrowException lets an exception from program code leave its handler and reach Run's
        ' catch, instead of being handled by Windows Forms itself.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException, True)
        ' This timer ticks only while the thread pumps messages, which happens inside a modal
        ' message box's own loop, just when an answer is needed.
        Dim Answerer As New Timer With {.Interval = 100}
        AddHandler Answerer.Tick, AddressOf AnswerMessageBoxes
        Answerer.Start()
        For Each Item As Action In Work.GetConsumingEnumerable()
            Item()
        Next
    End Sub

    ''' <summary>Closes each open message box, Yes/No ones with Answer, and keeps its text.</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        ' The forms are copied to a list first, because setting DialogResult closes a box and
        ' changes Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.GetType.Name.Contains("MessageBox") Then Continue For
            Dim Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' Text and buttons come from private fields by reflection; when a field is missing,
            ' the caption is recorded and Yes/No is assumed.
            Dim TextField = f.GetType.GetField("msgbox_text", Flags)
            Messages.Add(If(TextField Is Nothing, f.Text, CStr(TextField.GetValue(f))))
            Dim Buttons = f.GetType.GetField("msgbox_buttons", Flags)
            Dim Kind As MessageBoxButtons = If(Buttons Is Nothing, MessageBoxButtons.YesNo, CType(Buttons.GetValue(f), MessageBoxButtons))
            Select Case Kind
                Case MessageBoxButtons.OK : f.DialogResult = DialogResult.OK
                ' OKCancel boxes are cancelled only when Answer is Cancel; other kinds get Answer
                ' cast to DialogResult, whose Yes, No and Cancel share MsgBoxResult's numbers.
                Case MessageBoxButtons.OKCancel : f.DialogResult = If(Answer = MsgBoxResult.Cancel, DialogResult.Cancel, DialogResult.OK)
                Case Else : f.DialogResult = CType(Answer, DialogResult)
            End Select
        Next
    End Sub
End Module

Public MustInherit Class TestBase
    Implements IDisposable

    ''' <summary>
    ''' The first constructor builds the upgraded database once per run, and every later test copies
    ''' it instead of upgrading again.
    ''' </summary>
    Private Shared Template As String
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "SP.Tests", Guid.NewGuid.ToString("N"))

    Friend Shared ReadOnly Property Forms As Global.SP.My.MyProject.MyForms
        Get
            Return Global.SP.My.MyProject.Forms
        End Get
    End Property

    Friend Shared ReadOnly Property Settings As Global.SP.My.MySettings
        Get
            Return Global.SP.My.MySettings.Default
        End Get
    End Property

    ''' <summary>A copy of the upgraded template database, and the administrator's session.</summary>
    Protected Sub New()
        ' Settings that an earlier test changed, such as DBName, Backup or TBJ_Pajak_Min, go back
        ' to their defaults first.
        Settings.Reset()
        Directory.CreateDirectory(Folder)
        If Template Is Nothing Then
            Template = Path.Combine(Path.GetTempPath(), "SP.Tests", "Template-" & Guid.NewGuid.ToString("N") & ".db")
            Settings.DBName = Template
            Global.SP.Tests.UI.Run(Sub()
                       Dim Upgrade = Forms.DB_Upgrade
                       Upgrade.Show()
                       Upgrade.StartButton.PerformClick()
                       Upgrade.Close()
                       ' Closing the connection releases the template file before it is copied.
                       CONN.Close()
                   End Sub)
        End If
        Settings.DBName = Path.Combine(Folder, "SP.db")
        File.Copy(Template, Settings.DBName)
        ' Each test starts with Yes as the answer, no recorded messages and an administrator
        ' session, without going through the login form.
        Answer(MsgBoxResult.Yes)
        Messages.Clear()
        User_ID = "admin"
        Username = "Administrator"
        Level = "Administrator"
        UserLevel = Level
        ' Forms open as top-level windows, as in Basic mode, so that showing one runs its Load.
        Mode = "Basic"
        UI(Sub()
                   With Forms.MDI_Parent
                       .Read_Setting()
                       .Read_My_Setting()
                       .GET_System()
                       .GET_Pengurus()
                       .Read_F_SMS()
                   End With
                   SELECT_Akun_Startup()
               End Sub)
    End Sub

    Protected Sub UI(ByVal action As Action)
        Global.SP.Tests.UI.Run(action)
    End Sub

    Protected Sub Answer(ByVal result As MsgBoxResult)
        Global.SP.Tests.UI.Answer = result
    End Sub

    Protected ReadOnly Property Messages As List(Of String)
        Get
            Return Global.SP.Tests.UI.Messages
        End Get
    End Property

    ''' <summary>A customer with a flat ("Menetap") loan of 1,200,000 over 12 months at 2%, paid out Bulan months ago.</summary>
    Protected Sub Pinjaman(ByVal Bulan As Integer)
        ' For example, Bulan 3 gives a Realisasi three months back and a JT nine months ahead;
        ' Angsuran 100,000 is 1,200,000 divided by 12.
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone,TelegramID) VALUES('N001','Budi','Jl. Mawar 1','0812','')")
        Exec("INSERT INTO PIUTANG_B_Nasabah (No_Rek,No_ID,Jenis,Realisasi,JW,JT,Pinjaman,Bunga,Angsuran,Adm,Materai,Tab_Wajib,TBS_Rek,Data_Lama,Jurnal_ID,Kas_ID) VALUES('00000001','N001','1','" &
             Date.Today.AddMonths(-Bulan).ToString("yyyy-MM-dd") & "',12,'" & Date.Today.AddMonths(12 - Bulan).ToString("yyyy-MM-dd") & "',1200000,2,100000,0,0,0,'',0,'Auto','1101')")
    End Sub

    ''' <summary>Presses Enter in a box (after typing Text, when given) by running the form's own KeyDown handler of that box.</summary>
    Protected Shared Sub Enter(ByVal f As Form, ByVal Box As String, Optional ByVal Text As String = Nothing)
        ' Controls.Find searches nested containers and takes the first match; a name with no match
        ' throws.
        If Text IsNot Nothing Then f.Controls.Find(Box, True)(0).Text = Text
        Handle(f, Box & "_KeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Runs the form's own private event handler of that name, with no sender.</summary>
    Protected Shared Sub Handle(ByVal f As Form, ByVal Handler As String, ByVal e As EventArgs)
        ' Only non-public instance methods declared on the form's type are found; a wrong name
        ' leaves GetMethod with Nothing and the call fails.
        f.GetType.GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, e})
    End Sub

    ''' <summary>The rows of a SELECT, read through the program's own DTCreate.</summary>
    Protected Function Table(ByVal sql As String) As DataTable
        Dim dt As New DataTable
        UI(Sub() DTCreate(sql, dt))
        Return dt
    End Function

    ''' <summary>Runs a statement through the program's own MDI_Parent.Query.</summary>
    Protected Sub Exec(ByVal sql As String)
        UI(Sub() Forms.MDI_Parent.Query(sql))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UI(Sub()
               ' Each created form held in a public My.Forms field is disposed and cleared, so the
               ' next test gets new instances; closing the reader and connection releases this
               ' test's database file.
               For Each Field In GetType(Global.SP.My.MyProject.MyForms).GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                   Dim f As Form = TryCast(Field.GetValue(Forms), Form)
                   If f Is Nothing Then Continue For
                   f.Dispose()
                   Field.SetValue(Forms, Nothing)
               Next
               If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
               CONN.Close()
           End Sub)
    End Sub
End Class
