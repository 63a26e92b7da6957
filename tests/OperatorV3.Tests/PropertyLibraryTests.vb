Imports PropertyLibrary

Public Class PropertyLibraryTests
    <Fact>
    Public Sub Smoke()
        Assert.True(True)
    End Sub
End Class
