' Stand-in for the update agent SOVDUpdate.exe, which QuaviRio starts from its own folder at every
' start. The real agent checks an update server that can't be had here: this one has nothing to
' check, says so and exits.
Module Program
    Sub Main()
        Console.WriteLine("SOVDUpdate: no update server here; nothing to update.")
    End Sub
End Module
