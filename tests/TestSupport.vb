<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A new empty folder for one test.
''' </summary>
Friend Module TestSupport
    Friend Function NovaPasta() As String
        Dim sPasta As String = Path.Combine(Path.GetTempPath(), "lanleLix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sPasta)
        Return sPasta
    End Function
End Module
