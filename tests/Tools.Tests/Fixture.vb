''' <summary>
''' What the tools' tests share: a fresh folder, and a window's control by name.
''' </summary>
Module Fixture
    Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "qv-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function
End Module
