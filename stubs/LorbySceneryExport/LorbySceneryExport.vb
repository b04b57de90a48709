' Stand-in for LorbySceneryExport.exe, the tool that lists a Prepar3D installation's scenery for
' Make Runways. P3D Data Display only checks that it is there and copies it into the simulator's
' folder; the Make Runways stand-in (stubs/makerwys) does not call it. It prints one line and exits.
Module LorbySceneryExport

    Function Main() As Integer
        Console.WriteLine("LorbySceneryExport stand-in: nothing to export.")
        Return 0
    End Function

End Module
