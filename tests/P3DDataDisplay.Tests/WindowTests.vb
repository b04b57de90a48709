''' <summary>
''' Checks the error window, saving and restoring of choices on quit, the message box's default
''' focus, and the text form of signed decimal positions. Each window test resets the program's
''' shared state through Ui.NewMain and runs on Ui's message-loop thread. The error window is first
''' raised by a bad value in the running simulator's state. It is then shown directly, after the
''' shared error code has been set by hand.
''' </summary>
Public Class WindowTests

    ''' <summary>
    ''' Label has no PerformClick, so the protected OnClick is invoked through reflection to raise
    ''' the Click event the window handles.
    ''' </summary>
    Private Shared Sub Click(label As Label)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(label, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub SimulatorExceptionShowsItsCodeMessageAndDetails()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   ' Writing a non-numeric altitude into the running simulator's state makes it
                   ' report a data exception.
                   Ui.SetValue(stateFile, "User", "PLANE ALTITUDE", "abc")
                   Dim errorWindow As P3DDataDisplay.frmError = P3DDataDisplay.My.MyProject.Forms.frmError
                   Assert.True(Ui.WaitFor(Function() errorWindow.Visible))
                   ' While the error window is open, the main window is disabled and the link
                   ' shows as closed.
                   Assert.False(main.Enabled)
                   Assert.Equal("Not connected", main.lblStatusDisplay.Text)
                   Assert.Equal("Exception No: 20", errorWindow.lblException.Text)
                   Assert.Equal("Data error.", errorWindow.lblMsg.Text)
                   ' Clicking the info label fills txtInfo with the details stored for the code.
                   Click(errorWindow.lblInfo)
                   Assert.Equal("A value could not be read as the type its variable was defined with.", errorWindow.txtInfo.Text)
                   errorWindow.btnOK.PerformClick()
                   Assert.True(main.Enabled)

                   ' A one-digit code's entries carry one separator character less.
                   P3DDataDisplay.errorMsg = "3"
                   ' Each pass sets errorMsg first, then takes the default instance and shows it
                   ' owned by the main window.
                   errorWindow = P3DDataDisplay.My.MyProject.Forms.frmError
                   errorWindow.Show(main)
                   Click(errorWindow.lblInfo)
                   Assert.Equal("The client ID is not recognised.", errorWindow.lblMsg.Text)
                   Assert.Equal("An event, data definition or request used an ID that was never set up.", errorWindow.txtInfo.Text)
                   errorWindow.btnOK.PerformClick()

                   ' The last entry's code, and a code with no entry, have no details after them.
                   For Each code As String In {"37", "99"}
                       P3DDataDisplay.errorMsg = code
                       errorWindow = P3DDataDisplay.My.MyProject.Forms.frmError
                       errorWindow.Show(main)
                       Assert.Equal("Exception No: " & code, errorWindow.lblException.Text)
                       ' With no details to show, the info label stays hidden.
                       Assert.False(errorWindow.lblInfo.Visible)
                       errorWindow.btnOK.PerformClick()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub QuitSavesTheChoicesThatTheNextStartRestores()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   main.cboTfrSpeed.SelectedItem = "KMH"
                   main.chkTopmost.Checked = True
                   ' Checking the box applies TopMost at once.
                   Assert.True(main.TopMost)
                   main.btnQuit.PerformClick()
                   Assert.True(main.IsDisposed)

                   ' Clearing the default instance makes the next read build a new window, which
                   ' loads the choices that Quit saved.
                   P3DDataDisplay.My.MyProject.Forms.frmMain = Nothing
                   main = Ui.Main()
                   Assert.Equal("KMH", main.cboTfrSpeed.Text)
                   ' The restored check must also reapply TopMost, and unchecking it must clear
                   ' TopMost again.
                   Assert.True(main.chkTopmost.Checked And main.TopMost)
                   main.chkTopmost.Checked = False
                   Assert.False(main.TopMost)
               End Sub)
    End Sub

    <Fact>
    Public Sub MessageBoxFocusesItsDefaultButton()
        Ui.Run(Sub()
                   Ui.NewMain()
                   Dim box As New P3DDataDisplay.cMsgBox("Sure?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, "Question", Ui.Main())
                   box.Show()
                   ' With Yes/No/Cancel and DefaultButton3, the third button, Cancel, must be the
                   ' focused control.
                   Assert.Equal("Cancel", box.ActiveControl?.Text)
                   box.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PositionsWestAndSouthKeepTheirDegreesAndMinutes()
        ' Negative inputs give W or S with the sign dropped from the degrees; Chr(176) is the
        ' degree sign, and the minutes follow after a space with a closing apostrophe.
        Assert.Equal("W122" & Chr(176) & " 18.32'", P3DDataDisplay.convLatLonDecToNative(-122.309, P3DDataDisplay.hemi_lon))
        Assert.Equal("S33" & Chr(176) & " 52.4'", P3DDataDisplay.convLatLonDecToNative(-33.8678, P3DDataDisplay.hemi_lat))
        Assert.Equal("N47" & Chr(176) & " 26.56'", P3DDataDisplay.convLatLonDecToNative(47.449, P3DDataDisplay.hemi_lat))
    End Sub

End Class
