Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test code on one long-lived thread with a message loop: the thread that owns the program's
''' default form instances, as the program's own start does.
''' </summary>
Module Ui

    Private host As Form
    Private ReadOnly ready As New ManualResetEvent(False)
    Private ReadOnly bin As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    Private ReadOnly root As String = FindRoot()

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
    ''' A fresh main window in a new working folder (the program's folder, with its data file), with the
    ''' simulator stopped; returns the folder.
    ''' </summary>
    Function NewMain() As String
        P3DDataDisplay.My.MyProject.Forms.frmMain = Nothing
        Dim folder As String = Path.Combine(Path.GetTempPath(), "p3ddd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(bin, "exceptions.txt"), Path.Combine(folder, "exceptions.txt"))
        Environment.CurrentDirectory = folder
        Environment.SetEnvironmentVariable("P3D_SIMULATOR", Path.Combine(folder, "sim", "simulator.ini"))
        Return folder
    End Function

    ''' <summary>Starts the sample simulator in folder\sim; returns its state file.</summary>
    Function StartSimulator(folder As String) As String
        Dim sim As String = Path.Combine(folder, "sim")
        My.Computer.FileSystem.CopyDirectory(Path.Combine(root, "stubs", "sample"), sim, True)
        Return Path.Combine(sim, "simulator.ini")
    End Function

    Private Function FindRoot() As String
        Dim dir As String = bin
        Do Until Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return dir
    End Function

End Module
