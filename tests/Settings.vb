' All tests share the stored settings in the current user's registry, so none runs in parallel.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Settings

    ''' <summary>Removes every stored setting, as on a machine where the tool never ran.</summary>
    Sub Clear()
        Try
            DeleteSetting("FileStamper")
        Catch ex As ArgumentException
        End Try
    End Sub

    Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

End Module
