''' <summary>
''' Shows a message box as a form. The caller passes the message, a title, a parent form, a style
''' integer and optional labels for the three buttons. The style integer is built by adding the
''' standard VB button, icon and default-button constants, plus vbTick. The constructor runs
''' buildForm, which decodes the style into the shared fields, sizes the window to the message and
''' labels the buttons. It then runs loadForm, which adds the needed controls and centres the box on
''' the parent, and finally selects the default button. Each click handler turns its button's
''' visible text back into a DialogResult and closes the form.
''' </summary>
Public Class cMsgBox

    ''' <summary>
    ''' Decoded state written by buildForm and read afterwards by loadForm and the constructor; once
    ''' the flag values are subtracted, iButtons holds only the button-set value.
    ''' </summary>
    Friend sMessage As String = Nothing
    Friend sTitle As String = Nothing
    Friend iButtons As Integer = Nothing
    Friend iIcon As Integer = Nothing
    Friend iDefault As Integer = Nothing
    Friend sParent As Form = Nothing

    ''' <summary>
    ''' Icon flag belonging to this class, tested before vbInformation and mapped to the image at
    ''' index 4 in imgIcons.
    ''' </summary>
    Public Const vbTick As Int32 = 128

    ''' <summary>
    ''' Places childForm's centre on parentForm's centre; the halves are Doubles, rounded on
    ''' assignment. Example: parent Left 100, parent Width 800 and child Width 300 give 100 + (400 -
    ''' 150) = 350.
    ''' </summary>
    Private Function centreForm(ByVal childForm As Form, ByVal parentForm As Form) As Object

        childForm.Left = parentForm.Left + (parentForm.Width / 2 - childForm.Width / 2)
        childForm.Top = parentForm.Top + (parentForm.Height / 2 - childForm.Height / 2)

        Return 0

    End Function

    Private Function buildForm(ByVal message As String, ByVal buttons As Integer, ByVal title As String, ByVal parent As Form, ByVal button1text As String, ByVal button2text As String, ByVal button3text As String) As Object

        Dim iHeight As Integer = 0            ' Dynamic window height 
        Dim iLines As Integer = 0             ' Lines of text needed for message
        Dim lMargin As Integer = 0            ' Counts available space below label
        Dim fOriginal As Font = Nothing       ' Temp var for storing original font for controls

        Me.ControlBox = False

        ' A missing message gets placeholder text so the label always has something to show; a
        ' missing title becomes the empty string.
        If message = Nothing Then

            sMessage = "No message!"            'Show this message if none was given

        Else

            sMessage = message

        End If

        If title = Nothing Then

            sTitle = ""

        Else

            sTitle = title

        End If

        iButtons = buttons                              ' Barely necessary
        sParent = parent

        ' Flags are removed by subtraction from largest to smallest, so the order of these tests
        ' matters. Example: vbYesNo + vbQuestion + vbDefaultButton2 = 4 + 32 + 256 = 292; removing
        ' 256 sets default 2, removing 32 sets icon 1, and 4 remains, the Yes/No set.
        If iButtons >= vbDefaultButton3 Then                         ' Default button
            iDefault = 3
            iButtons = iButtons - vbDefaultButton3
        ElseIf iButtons >= vbDefaultButton2 Then
            iDefault = 2
            iButtons = iButtons - vbDefaultButton2
        Else
            iDefault = 1
        End If

        ' With no icon flag, iIcon keeps its initial 0, so the first image in imgIcons is shown.
        If iButtons >= cMsgBox.vbTick Then               ' Icon type
            iIcon = 4
            iButtons = iButtons - cMsgBox.vbTick
        ElseIf iButtons >= vbInformation Then
            iIcon = 3
            iButtons = iButtons - vbInformation
        ElseIf iButtons >= vbExclamation Then
            iIcon = 2
            iButtons = iButtons - vbExclamation
        ElseIf iButtons >= vbQuestion Then
            iIcon = 1
            iButtons = iButtons - vbQuestion
        ElseIf iButtons >= vbCritical Then
            iIcon = 0
            iButtons = iButtons - vbCritical
        End If

        lblMsg.Location = New Point(72, 16)             ' Dynamic label and window size
        lblMsg.Size = New Size(0, 0)
        lblMsg.AutoSize = True
        lblMsg.Text = sMessage
        fOriginal = lblMsg.Font
        lblMsg.Font = New Font(fOriginal.Name, 9, FontStyle.Regular)
        Me.Controls.Add(lblMsg)

        ' Pixel height of one text line, rounded to an Integer; the base window height fits four
        ' lines plus 4 pixels.
        iLines = lblMsg.Font.GetHeight()

        ' Each further line, counted as iLines + 1 pixels with any partial line rounding up, adds
        ' iLines to the 180-pixel base. Example: iLines 15 and a 100-pixel label give a 36-pixel
        ' excess, three loop passes and a height of 225.
        If lblMsg.Height > (iLines * 4) + 4 Then

            lMargin = lblMsg.Height - ((iLines * 4) + 4)
            While (lMargin > 0)
                iHeight = iHeight + 1
                lMargin = lMargin - (iLines + 1)
            End While
            Me.Height = 180 + (iHeight * iLines)

        Else

            Me.Height = 180

        End If

        ' A label wider than 172 pixels widens the window by the excess, so a 300-pixel label
        ' gives a width of 403.
        If lblMsg.Width > 172 Then

            Me.Width = 275 + (lblMsg.Width - 172)

        Else
            Me.Width = 275

        End If

        Me.Text = sTitle                                  ' Set Window Display Features
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow

        picIcons.Location = New Point(16, 16)            ' Add Windows Icon Picture
        picIcons.Size = New Size(48, 48)

        picIcons.Image = imgIcons.Images(iIcon)

        ' Buttons are right-aligned in 83-pixel steps (75 wide plus an 8-pixel gap) back from the
        ' window's right edge. Button 1 is set up only for the three-button sets, and button 2 for
        ' every set except OK only.
        If iButtons = vbAbortRetryIgnore Or iButtons = vbYesNoCancel Then             ' Add Buttons
            fOriginal = cmdButton1.Font
            cmdButton1.Font = New Font(fOriginal.Name, 9, FontStyle.Regular)
            cmdButton1.Location = New Point(Me.Width - 261, Me.Height - 68)
            cmdButton1.Size = New Size(75, 23)
            ' Custom text replaces the default label. The click handlers read this text to choose
            ' the result, so a label outside the known words leaves DialogResult unchanged when
            ' clicked.
            If Not button1text Is Nothing Then
                cmdButton1.Text = button1text
            Else
                If iButtons = vbAbortRetryIgnore Then
                    cmdButton1.Text = "Abort"
                End If
                If iButtons = vbYesNoCancel Then
                    cmdButton1.Text = "Yes"
                End If
            End If
            cmdButton1.FlatStyle = FlatStyle.System
        End If

        If iButtons <> vbOKOnly Then
            fOriginal = cmdButton2.Font
            cmdButton2.Font = New Font(fOriginal.Name, 9, FontStyle.Regular)
            cmdButton2.Location = New Point(Me.Width - 178, Me.Height - 68)
            cmdButton2.Size = New Size(75, 23)
            If Not button2text Is Nothing Then
                cmdButton2.Text = button2text
            Else
                If iButtons = vbOKCancel Then
                    cmdButton2.Text = "OK"
                ElseIf iButtons = vbAbortRetryIgnore Or iButtons = vbRetryCancel Then
                    cmdButton2.Text = "Retry"
                ElseIf iButtons = vbYesNoCancel Then
                    cmdButton2.Text = "No"
                ElseIf iButtons = vbYesNo Then
                    cmdButton2.Text = "Yes"
                End If
            End If
            cmdButton2.FlatStyle = FlatStyle.System
        End If

        ' Button 3 is set up for every button set and always takes the rightmost slot.
        cmdButton3.Location = New Point(Me.Width - 95, Me.Height - 68)
        fOriginal = cmdButton3.Font
        cmdButton3.Font = New Font(fOriginal.Name, 9, FontStyle.Regular)
        cmdButton3.Size = New Size(75, 23)

        If Not button3text Is Nothing Then
            cmdButton3.Text = button3text
        Else
            If iButtons = vbOKOnly Then
                cmdButton3.Text = "OK"
            ElseIf iButtons = vbOKCancel Or iButtons = vbYesNoCancel Or iButtons = vbRetryCancel Then
                cmdButton3.Text = "Cancel"
            ElseIf iButtons = vbAbortRetryIgnore Then
                cmdButton3.Text = "Ignore"
            ElseIf iButtons = vbYesNo Then
                cmdButton3.Text = "No"
            End If
        End If

        cmdButton3.FlatStyle = FlatStyle.System

        ' Grey strip behind the button row, spanning the full window width and starting 10 pixels
        ' above the buttons.
        lblButtons.Location = New Point(0, Me.Height - 78)     ' Add Buttons Libel Background
        lblButtons.Size = New Size(Me.Width, 50)
        lblButtons.BackColor = System.Drawing.Color.Gainsboro

        Return 0

    End Function

    ''' <summary>
    ''' Must run after buildForm, because it reads the decoded iButtons, the window size and
    ''' sParent. The strip is added last so it sits beneath the buttons and icon in the z-order.
    ''' </summary>
    Private Function loadForm() As Object

        If iButtons <> vbOKOnly Then
            Me.Controls.Add(cmdButton2)
        End If
        If iButtons = vbAbortRetryIgnore Or iButtons = vbYesNoCancel Then
            Me.Controls.Add(cmdButton1)
        End If
        Me.Controls.Add(picIcons)
        Me.Controls.Add(cmdButton3)
        Me.Controls.Add(lblButtons)
        centreForm(Me, sParent)
        Me.BringToFront()
        Me.TopMost = True
        Return 0

    End Function

    Public Sub New(ByVal message As String, ByVal buttons As Integer, ByVal title As String, ByVal parent As Form, Optional ByVal button1text As String = Nothing, Optional ByVal button2text As String = Nothing, Optional ByVal button3text As String = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        buildForm(message, buttons, title, parent, button1text, button2text, button3text)
        loadForm()

        ' iDefault, decoded by buildForm as 1, 2 or 3, picks which button gets the initial
        ' selection.
        If iDefault = 1 Then
            cmdButton1.Select()
        End If
        If iDefault = 2 Then
            cmdButton2.Select()
        End If
        If iDefault = 3 Then
            cmdButton3.Select()
        End If

        ' Cancel is the preset result before any button is clicked.
        DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Maps the button's visible text to a DialogResult before closing; text that matches none of
    ''' the checks keeps the earlier value.
    ''' </summary>
    Private Sub cmdButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton1.Click

        If cmdButton1.Text = "Abort" Then
            DialogResult = DialogResult.Abort
        End If

        If cmdButton1.Text = "Yes" Then
            DialogResult = DialogResult.Yes
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Same text-to-result mapping for the middle button, covering the labels buildForm gives it by
    ''' default.
    ''' </summary>
    Private Sub cmdButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton2.Click

        If cmdButton2.Text = "OK" Then
            DialogResult = DialogResult.OK
        End If

        If cmdButton2.Text = "Retry" Then
            DialogResult = DialogResult.Retry
        End If

        If cmdButton2.Text = "No" Then
            DialogResult = DialogResult.No
        End If

        If cmdButton2.Text = "Yes" Then
            DialogResult = DialogResult.Yes
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Same text-to-result mapping for the rightmost button, which buildForm labels for every
    ''' button set.
    ''' </summary>
    Private Sub cmdButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton3.Click

        If cmdButton3.Text = "OK" Then
            DialogResult = DialogResult.OK
        End If

        If cmdButton3.Text = "Cancel" Then
            DialogResult = DialogResult.Cancel
        End If

        If cmdButton3.Text = "Ignore" Then
            DialogResult = DialogResult.Ignore
        End If

        If cmdButton3.Text = "No" Then
            DialogResult = DialogResult.No
        End If

        Me.Close()

    End Sub

End Class
