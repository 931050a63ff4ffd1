Imports System.Collections.Concurrent
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' steps on one thread, as the program runs: My.Forms keeps one set of default
''' instances per thread. The program reads its data files from its working folder, here a copy of
''' the shipped files.
''' </summary>
Friend Module Ui
    Private ReadOnly steps As New BlockingCollection(Of Action)()
    Private ReadOnly flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Public ReadOnly WorkFolder As String = Path.Combine(Path.GetTempPath(), "edu_arm1_vb_tests_" & Process.GetCurrentProcess().Id)

    Sub New()
        Directory.CreateDirectory(WorkFolder)
        For Each name As String In {"edu_arm1.pal", "edu_arm1_convtab.pal", "edu_arm1_joint_home.dat"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(WorkFolder, name), True)
        Next
        Environment.CurrentDirectory = WorkFolder
        Dim worker As New Thread(Sub()
                                     For Each [step] As Action In steps.GetConsumingEnumerable()
                                         [step]()
                                     Next
                                 End Sub)
        worker.IsBackground = True
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
    End Sub

    ''' <summary>
    ''' Runs the step on the program's thread. Each message box it shows is closed, and its text
    ''' returned; a file dialog gets fileName typed in and its Open or Save button clicked.
    ''' </summary>
    Public Function Run(action As Action, Optional fileName As String = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            steps.Add(Sub()
                          Dim timer As New System.Windows.Forms.Timer() With {.Interval = 50}
                          AddHandler timer.Tick, Sub() Answer(messages, fileName)
                          timer.Start()
                          Try
                              action()
                          Catch ex As Exception
                              failure = ExceptionDispatchInfo.Capture(ex)
                          Finally
                              timer.Dispose()
                              done.Set()
                          End Try
                      End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
        Return messages
    End Function

    Private Sub Answer(messages As List(Of String), fileName As String)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim type As Type = form.GetType()
            If type.Name = "MessageBoxForm" Then
                messages.Add(CStr(type.GetField("msgbox_text", flags).GetValue(form)))
                form.Close()
            ElseIf type.Name = "DialogForm" AndAlso form.Visible Then
                Dim dialog As Object = type.GetField("owner", flags).GetValue(form)
                CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = fileName
                CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Clicks the button as a user does, on its window, shown if it was hidden.</summary>
    Public Sub Click(button As Button)
        button.FindForm().Visible = True
        button.PerformClick()
    End Sub

    ''' <summary>Opens the servo panel and the editor from the main window, with 調整.</summary>
    Public Function OpenPanel() As List(Of String)
        Return Run(Sub() Click(Global.edu_arm1_vb.My.Forms.frmMain.btnUtils))
    End Function
End Module

''' <summary>
''' The arm's stand-in that stubs/with-arm.sh started: its port path and the lines it printed.
''' </summary>
Friend Module Arm
    Public ReadOnly Port As String = Environment.GetEnvironmentVariable("ARM_PORT")
    Private ReadOnly log As String = Environment.GetEnvironmentVariable("ARM_LOG")

    ''' <summary>Runs the step and returns the lines the stand-in printed for it.</summary>
    Public Function Sent(action As Action, Optional ByRef messages As List(Of String) = Nothing) As List(Of String)
        Dim before As Integer = File.ReadAllLines(log).Length
        messages = Ui.Run(action)
        Dim count As Integer = -1
        Do
            Dim lines As String() = File.ReadAllLines(log)
            If lines.Length = count Then Return lines.Skip(before).ToList()
            count = lines.Length
            Thread.Sleep(300)
        Loop
    End Function

    ''' <summary>Connects the main window to the stand-in with 接続, unless it is connected.</summary>
    Public Sub Connect()
        Ui.Run(Sub()
                   Dim main As Global.edu_arm1_vb.frmMain = Global.edu_arm1_vb.My.Forms.frmMain
                   If main.SerialPort1.IsOpen Then Return
                   main.comboSIO1.Text = Port
                   Click(main.btnComSwitch)
                   Assert.True(main.SerialPort1.IsOpen)
               End Sub)
    End Sub
End Module
