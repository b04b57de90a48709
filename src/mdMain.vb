Module mdMain

    ''' <summary>
    ''' Runs the default instance frmMain, the one every module refers to.
    ''' </summary>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(frmMain)
    End Sub

End Module
