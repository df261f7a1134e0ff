' The player stand-in's library for a test: a file of its own, one track a line.
Module PlayerLibrary

    Function Create(ParamArray tracks() As String) As String
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, tracks)
        Environment.SetEnvironmentVariable("ITUNES_LIBRARY", file)
        Return file
    End Function

End Module
