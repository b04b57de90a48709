''' <summary>
''' Dialog with a data grid shown over frmMain: loading centres it on frmMain, refresh empties the
''' grid, and closing clears showAddData.
''' </summary>
Public Class frmData

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        showAddData = 0

        Me.Close()

        ' Hands control back to frmMain once this dialog is gone.
        frmMain.Enabled = True
    End Sub

    Private Sub frmData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        centreForm(Me, frmMain)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dgAddData.Rows.Clear()
    End Sub
End Class
