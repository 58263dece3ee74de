<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: the program's main window, started once on a UI thread of its own with the port
''' that stubs/with-device names, as a user who chose that port before. A modal form the program
''' raises is handed to Answer, a test's own; when Answer is Nothing or returns False it is closed.
''' </summary>
Public Module Program
    Public Window As FrmMain
    Public Answer As Func(Of Form, Boolean)
    Public ReadOnly Closed As New List(Of String)
    Private ReadOnly Started As New ManualResetEvent(False)
    Private Thread As Thread

    Private Sub Start()
        SyncLock Started
            If Thread IsNot Nothing Then Exit Sub
            Thread = New Thread(
                Sub()
                    Dim closer As New Windows.Forms.Timer With {.Interval = 200}
                    AddHandler closer.Tick, AddressOf CloseModals
                    closer.Start()
                    Global.MGC120.My.MySettings.Default.COM = Port()
                    Global.MGC120.My.MySettings.Default.Languange = "zh-CN"
                    Window = New FrmMain
                    AddHandler Window.Shown, Sub() Started.Set()
                    Application.Run(Window)
                End Sub)
            Thread.SetApartmentState(ApartmentState.STA)
            Thread.IsBackground = True
            Thread.Start()
        End SyncLock
        Started.WaitOne()
    End Sub

    Private Sub CloseModals(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse (Answer IsNot Nothing AndAlso Answer(f)) Then Continue For
            Closed.Add(f.Text)
            f.Close()
        Next
    End Sub

    Public Function Port() As String
        Return Environment.GetEnvironmentVariable("MGC120_PORT")
    End Function

    ''' <summary>
    ''' Runs action on the UI thread, as a user acts: between two exchanges of the program's cycle
    ''' and with no modal box open. Waits for it; its failure fails the test.
    ''' </summary>
    Public Sub OnUI(ByVal action As Action)
        Start()
        Dim failure As Exception = Nothing, ran As Boolean
        Do
            Window.Invoke(New MethodInvoker(
                Sub()
                    If Com_Hold OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal) Then Exit Sub
                    ran = True
                    Try
                        action()
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Sub))
            If Not ran Then Thread.Sleep(20)
        Loop Until ran
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public Function Read(Of T)(ByVal f As Func(Of T)) As T
        Dim result As T
        OnUI(Sub() result = f())
        Return result
    End Function

    ''' <summary>Lets the program run until cond holds on the UI thread, or the time is up.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do
            If Read(cond) Then Return True
            Thread.Sleep(100)
        Loop While Now < deadline
        Return False
    End Function

    ''' <summary>Puts the configuration table back to its defaults, which every page can show.</summary>
    Public Sub Defaults()
        OnUI(Sub()
                 For Each c As Config In {BigConfig_1000, BigConfig_1063, BigConfig_2000}.SelectMany(Function(b) b.ConfigList)
                     c.IndataValue = c.InitValue
                 Next
             End Sub)
    End Sub

    ''' <summary>Selects the tree node with this key, as a click on it does.</summary>
    Public Sub Open(ByVal key As String)
        OnUI(Sub() Window.TreeView1.SelectedNode = Window.TreeView1.Nodes.Find(key, True)(0))
    End Sub
End Module
