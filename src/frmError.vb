''' <summary>
''' Error dialog for the exception code in errorMsg: on load it looks up that code's message in
''' arrExceptions, and when the next entry holds details it shows lblInfo, whose click expands the
''' form to reveal them.
''' </summary>
Public Class frmError

    Dim errorInfo As String = Nothing

    Private Sub frmError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMsg As String = Nothing
        Dim x As Integer = 0
        Dim lngLen As Integer = 0

        centreForm(Me, frmMain)

        Me.Width = 330
        Me.Height = 170
        btnOK.Top = 95

        lblException.Text = "Exception No: " & errorMsg

        lngLen = Len(errorMsg)

        ' Entries match on their first lngLen characters; the message is what follows the code and
        ' one separator character, e.g. code "7" in "7 Overflow" gives "Overflow".
        For x = 0 To arrExceptions.Count - 1
            strMsg = Strings.Left(arrExceptions(x), lngLen)

            If strMsg = errorMsg Then
                lblMsg.Text = Strings.Right(arrExceptions(x), Len(arrExceptions(x)) - (lngLen + 1))
                Exit For
            End If
        Next

        ' The entry after the match holds the extra details when it begins with the same code. No
        ' match, or a match on the last entry, leaves no such entry.
        strMsg = If(x + 1 < arrExceptions.Count, arrExceptions(x + 1), "")

        If Strings.Left(strMsg, lngLen) = errorMsg Then
            ' A one-character code has two characters cut after it and a two-character code three
            ' before the details text starts.
            If Len(errorMsg) = 1 Then
                errorInfo = Strings.Right(strMsg, Len(strMsg) - (lngLen + 2))
            End If

            If Len(errorMsg) = 2 Then
                errorInfo = Strings.Right(strMsg, Len(strMsg) - (lngLen + 3))
            End If

            lblInfo.Visible = True
        End If

        frmMain.btnQuit.Enabled = True
    End Sub

    Private Sub lblInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo.Click
        ' Grows the form and moves OK down to make room for txtInfo.
        Me.Height = 275
        btnOK.Top = 193
        lblInfo.Visible = False
        txtInfo.Visible = True
        txtInfo.Text = errorInfo
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        frmMain.Enabled = True
        lblInfo.Visible = False
        Me.Close()
    End Sub

End Class
