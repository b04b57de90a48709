Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test code on one long-lived thread with a message loop: the thread that owns the program's
''' default form instances, as the program's own start does.
''' </summary>
Module Ui

    Private host As Form
    Private answerer As System.Windows.Forms.Timer
    Private ReadOnly ready As New ManualResetEvent(False)
    Private ReadOnly bin As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    Friend ReadOnly root As String = FindRoot()

    Sub Run(action As Action)
        If host Is Nothing Then
            Dim t As New Thread(Sub()
                                    host = New Form()
                                    Dim handle As IntPtr = host.Handle
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            err = ex
                        End Try
                    End Sub)
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>Pumps the window's messages until cond holds; False when seconds pass first.</summary>
    Function WaitFor(cond As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until cond()
            If Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' A fresh main window in a new working folder (the program's folder, with its data file), with
    ''' the link closed and the simulator stopped; returns the folder.
    ''' </summary>
    Function NewMain() As String
        P3DDataDisplay.closeConnection()
        P3DDataDisplay.My.MyProject.Forms.frmData = Nothing
        P3DDataDisplay.My.MyProject.Forms.frmError = Nothing
        P3DDataDisplay.My.MyProject.Forms.frmMain = Nothing
        P3DDataDisplay.errorCheck = ""
        P3DDataDisplay.stop_read = 0
        P3DDataDisplay.arrTraffic = Nothing
        P3DDataDisplay.pageLoad = -1
        P3DDataDisplay.facLoad = -1
        P3DDataDisplay.prevObject = Nothing
        P3DDataDisplay.currentPage = Nothing
        P3DDataDisplay.showAddData = 0
        P3DDataDisplay.rownumber = -1
        P3DDataDisplay.colnumber = -1
        Dim folder As String = Path.Combine(Path.GetTempPath(), "p3ddd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(bin, "exceptions.txt"), Path.Combine(folder, "exceptions.txt"))
        Environment.CurrentDirectory = folder
        Environment.SetEnvironmentVariable("P3D_SIMULATOR", Path.Combine(folder, "sim", "simulator.ini"))
        Return folder
    End Function

    ''' <summary>The default main window, shown.</summary>
    Function Main() As P3DDataDisplay.frmMain
        Main = P3DDataDisplay.My.MyProject.Forms.frmMain
        Main.Show()
    End Function

    ''' <summary>Starts the sample simulator in folder\sim; returns its state file.</summary>
    Function StartSimulator(folder As String) As String
        Dim sim As String = Path.Combine(folder, "sim")
        My.Computer.FileSystem.CopyDirectory(Path.Combine(root, "stubs", "sample"), sim, True)
        Return Path.Combine(sim, "simulator.ini")
    End Function

    ''' <summary>Starts the sample simulator and presses Connect until the aircraft shows.</summary>
    Function Connect(folder As String) As String
        Connect = StartSimulator(folder)
        Main.btnConnect.PerformClick()
        Assert.True(WaitFor(Function() Main.lblSimObject.Text = "SimObject: Sample Piston"), "not connected")
    End Function

    ''' <summary>Sets key=value in a section of the state file, as an edit of the running simulator.</summary>
    Sub SetValue(stateFile As String, section As String, key As String, value As String)
        Dim lines As New List(Of String)(File.ReadAllLines(stateFile))
        Dim at As Integer = lines.IndexOf("[" & section & "]") + 1
        lines.RemoveAll(Function(l) l.StartsWith(key & "="))
        lines.Insert(at, key & "=" & value)
        File.WriteAllLines(stateFile & ".new", lines)
        File.Delete(stateFile)
        File.Move(stateFile & ".new", stateFile)
    End Sub

    ''' <summary>The cell in column of the grid row whose first cell reads label.</summary>
    Function Cell(grid As DataGridView, label As String, Optional column As Integer = 1) As String
        For Each row As DataGridViewRow In grid.Rows
            If CStr(row.Cells(0).Value) = label Then Return CStr(row.Cells(column).Value)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' From now on, answers each message box the program opens (Yes, else OK, else its first
    ''' button) and keeps its text in the list returned, in place of any earlier list.
    ''' </summary>
    Function AnswerMessages() As List(Of String)
        Dim messages As New List(Of String)
        If answerer IsNot Nothing Then answerer.Dispose()
        answerer = New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler answerer.Tick, Sub()
                                      For Each box As P3DDataDisplay.cMsgBox In Application.OpenForms.OfType(Of P3DDataDisplay.cMsgBox)().ToList()
                                          If Not box.Visible Then Continue For
                                          messages.Add(box.sMessage)
                                          Dim buttons As List(Of Button) = box.Controls.OfType(Of Button)().Where(Function(b) b.Visible).ToList()
                                          Dim answer As Button = If(buttons.FirstOrDefault(Function(b) b.Text = "Yes"), If(buttons.FirstOrDefault(Function(b) b.Text = "OK"), buttons.First()))
                                          answer.PerformClick()
                                      Next
                                  End Sub
        answerer.Start()
        Return messages
    End Function

    Private Function FindRoot() As String
        Dim dir As String = bin
        Do Until Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return dir
    End Function

End Module
