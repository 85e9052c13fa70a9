'DB_App на настоящем локальном PostgreSQL
Public Class DbAppTests

    Public Sub New()
        ' Each test starts with empty tables and nothing installed.
        Reset()
    End Sub

    <Fact>
    Public Sub ReadsNewestVersionItsFilesAndTheirContent()
        Publish("1.9.0.0", "old.txt", New Byte() {9})
        Publish("1.10.0.0", "a.txt", New Byte() {1, 2, 3}, "b.dll", New Byte() {})
        Dim db As New DB_App

        Assert.Equal(New Version(1, 10, 0, 0), db.GetRemoteVersion)
        Dim files As List(Of FileName) = db.GetFileNames(New Version(1, 10, 0, 0))
        Assert.Equal({"a.txt", "b.dll"}, files.Select(Function(f) f.Name))
        Assert.Equal(New Byte() {1, 2, 3}, db.GetFileData(files(0).Id))
    End Sub

End Class
