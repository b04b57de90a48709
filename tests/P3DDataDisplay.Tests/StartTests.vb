''' <summary>
''' Checks the main window's first showing. The settings file is written into the fresh working
''' folder before the default form instance is first read, so its load sees the saved choices. The
''' test then checks the title, the Connect button, three list sizes and the restored Radians angle
''' choice.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithListsFilledAndSavedChoicesRestored()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   File.WriteAllLines(Path.Combine(folder, "p3d_dd.ini"), {"[Main]", "Left=40", "Top=30", "[Lights]", "Angles=Radians"})
                   Dim main As P3DDataDisplay.frmMain = P3DDataDisplay.My.MyProject.Forms.frmMain
                   main.Show()
                   Assert.Equal("P3D Data Display 3.4.1", main.Text)
                   Assert.Equal("Connect", main.btnConnect.Text)
                   Assert.Equal(5, main.cboFacilities.Items.Count)
                   Assert.Equal(15, main.clbTraffic.Items.Count)
                   Assert.Equal(3, main.cboTfrRadius.Items.Count)
                   Assert.Equal("Radians", main.cboLightsAngles.Text)
               End Sub)
    End Sub

End Class
