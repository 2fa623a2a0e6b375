Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as a user starts it: its own Main, on a thread of its own, with the drive stand-in
''' playing drives 1 and 2 behind COM1, a socat link in the working directory. Every call on the
''' form runs on that thread; dialogs are answered as a user answers them.
''' </summary>
Friend Module App
    Private ReadOnly Here As String = Path.GetDirectoryName(GetType(App).Assembly.Location)
    Private Line As Process
    Private Program As Thread
    Private Window As frmMain

    Public ReadOnly Property SettingsFile As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "AppData/Local/Zentrel/ZentrelTunerModbus/Settings.ini")

    ''' <summary>
    ''' The running program's window, started first where it is not running.
    ''' </summary>
    Public Function Form() As frmMain
        If Program IsNot Nothing AndAlso Program.IsAlive Then Return Window
        If Line Is Nothing Then
            Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "servo-line-" & Process.GetCurrentProcess().Id)).FullName
            Line = Process.Start(New ProcessStartInfo("socat", "pty,link=COM1,raw,echo=0 ""EXEC:mono " & Path.Combine(Here, "ServoDrive.exe") & " 1 2""") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf Finish
            WaitUntil(Function() File.Exists("COM1"), "the drive line")
        End If
        Window = Nothing
        FreshVariables()
        Program = New Thread(Sub() Hybrid_Servo_Assistant.My.MyApplication.Main({})) With {.IsBackground = True}
        Program.SetApartmentState(ApartmentState.STA)
        Program.Start()
        WaitUntil(Function()
                      Window = Application.OpenForms.OfType(Of frmMain)().FirstOrDefault(Function(f) f.IsHandleCreated AndAlso f.Visible)
                      Return Window IsNot Nothing
                  End Function, "the window")
        ' The title is set late in the form's Load, and StartupFinished at its end.
        WaitUntil(Function() Window.Text.StartsWith("Zentrel") AndAlso StartupFinished, "the window to load")
        Return Window
    End Function

    ''' <summary>
    ''' A new process starts with the program's module variables as they are declared; so does
    ''' each start here.
    ''' </summary>
    Private Sub FreshVariables()
        For Each variable As FieldInfo In GetType(GlobalVars).GetFields(BindingFlags.Public Or BindingFlags.Static)
            variable.SetValue(Nothing, If(variable.FieldType.IsValueType, Activator.CreateInstance(variable.FieldType), Nothing))
        Next
        GetType(GlobalVars).TypeInitializer.Invoke(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Ends the drive line and the program, whatever dialog it shows, once the tests are done.
    ''' </summary>
    Private Sub Finish(sender As Object, e As EventArgs)
        Line.Kill()
        If Program.IsAlive Then
            Window.BeginInvoke(New Action(Sub()
                                              For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Window).ToList()
                                                  dialog.Close()
                                              Next
                                              Window.Close()
                                          End Sub))
            Program.Join(10000)
        End If
    End Sub

    ''' <summary>
    ''' Closes the window from its File menu and waits for the program to end.
    ''' </summary>
    Public Sub ExitProgram()
        If Program Is Nothing OrElse Not Program.IsAlive Then Return
        Ui(Sub() Window.ExitToolStripMenuItem.PerformClick())
        Assert.True(Program.Join(10000), "the program did not end")
    End Sub

    Public Sub Ui(action As Action)
        Form().Invoke(action)
    End Sub

    Public Function Ui(Of T)(read As Func(Of T)) As T
        Return DirectCast(Form().Invoke(read), T)
    End Function

    ''' <summary>
    ''' Starts what waits on the window's thread, such as a modal dialog or a search, and returns.
    ''' </summary>
    Public Sub Later(action As Action)
        Form().BeginInvoke(action)
    End Sub

    Public Sub WaitUntil(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 15)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until If(Window Is Nothing, condition(), Ui(condition))
            If Date.Now > deadline Then Assert.Fail("Timed out waiting for " & what & "; open: " &
                                                    String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(AddressOf Said)))
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for the dialog that the program opens, types the file name where it asks for one,
    ''' clicks the button with this text and returns the dialog's message, or its title.
    ''' </summary>
    Public Function Answer(button As String, Optional fileName As String = Nothing) As String
        Dim dialog As Form = Nothing
        WaitUntil(Function()
                      dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Window AndAlso f.Visible)
                      Return dialog IsNot Nothing
                  End Function, "a dialog")
        Return Ui(Function()
                      Dim message As String = Said(dialog)
                      If fileName IsNot Nothing Then dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.Text.StartsWith("*.")).Text = fileName
                      dialog.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
                      Return message
                  End Function)
    End Function

    ''' <summary>
    ''' A window's message where it is a message box, else its title.
    ''' </summary>
    Private Function Said(window As Form) As String
        Return If(window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(window), window.Text).ToString()
    End Function

    ''' <summary>
    ''' Connects where the link is down, selects the drive at this address and waits until its
    ''' parameters are read and it stands still.
    ''' </summary>
    Public Sub Connected(Optional slave As Integer = 1)
        Dim f As frmMain = Form()
        If Ui(Function() f.lblStatus.Text) <> "Connected" Then Ui(Sub() f.btnConnect.PerformClick())
        If Ui(Function() f.CmbSlaveAddress.SelectedIndex) <> slave - 1 Then
            Ui(Sub() f.CmbSlaveAddress.SelectedIndex = slave - 1)
        Else
            Ui(Sub() f.btnReadParams.PerformClick())
        End If
        WaitUntil(Function() f.lblStatus.Text = "Connected" AndAlso f.TxtSLVAddr.Text = CStr(slave) AndAlso f.TxtEncPPR.Text <> "0" AndAlso MotionStatus = 4,
                  "the parameters of drive " & slave)
    End Sub

    ''' <summary>
    ''' Connected to drive 1, whose present position is made its home.
    ''' </summary>
    Public Sub ConnectedAtHome()
        Connected()
        Ui(Sub() Window.BtnSetHome.PerformClick())
        WaitForPosition(0)
    End Sub

    ''' <summary>
    ''' Enter in a box, as a user presses it.
    ''' </summary>
    Public Sub PressEnter(box As TextBox)
        Ui(Sub() GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyPressEventArgs(ChrW(13))}))
    End Sub

    ''' <summary>
    ''' What the box shows once the user has typed this and left it.
    ''' </summary>
    Public Function Typed(box As TextBox, text As String) As String
        Return Ui(Function()
                      box.Text = text
                      GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
                      Return box.Text
                  End Function)
    End Function

    Public Sub WaitForPosition(position As Integer)
        WaitUntil(Function() Window.lblCurrentPosition.Text = CStr(position) AndAlso MotionStatus = 4, "the drive to stop at " & position)
    End Sub

    ''' <summary>
    ''' Waits for the heartbeat to change colour, which it does every tenth reply.
    ''' </summary>
    Public Sub WaitForPolling()
        Dim colour = Ui(Function() Window.LblHearBeat.BackColor)
        WaitUntil(Function() Window.LblHearBeat.BackColor <> colour, "the status polling")
    End Sub
End Module
