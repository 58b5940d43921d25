Public Class StartTests

    <Fact>
    Public Sub StartShowsTheStoredSettings()
        Dim db As New Db()
        Dim w As dbQC.StartWindow = db.Start()
        Try
            Assert.Equal("350", w.txtROILong.Text)
            Assert.Equal("150", w.txtROIShort.Text)
            Assert.Equal("40", w.txtAvPhred.Text)
        Finally
            w.Close()
        End Try
    End Sub

End Class
