' Stand-in for COMET.EXE, the program that locis starts, which cannot be had here. It appends the
' switches it was started with, as one line, to COMET.LOG in its current directory.
Module COMET
    Sub Main(ByVal switches As String())
        File.AppendAllText("COMET.LOG", String.Join(" ", switches) + Environment.NewLine)
    End Sub
End Module
