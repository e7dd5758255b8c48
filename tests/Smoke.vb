Public Class Smoke
    <Fact>
    Public Sub Runs()
        Dim f As New CabineTrack.Zenvilix.ScanningPortal.FrmMain()
        Assert.NotNull(f)
    End Sub
End Class
