' The rules of MTGenerateConfig's GO, read back from the files it writes and through MegaTree Maker.
Public Class GeneratorTests

    <Fact>
    Public Sub MultiChannelsAreMappedAndLitAsMulti()
        Generate("4", "0", "0", "0", "4")
        Using m = Maker()
            Assert.Equal({"White:4", "Multi:4"}, Find(Of ListBox)(m, "ChannelsDetected").Items.Cast(Of String)())
            Find(Of TextBox)(m, "iterations").Text = "1"
            Dim rows = Copy(m, "WaxOn WaxOff - White/Multi")
            ' Rows 1 to 4 are the white outputs, 5 to 8 the multi ones: each is lit once.
            Assert.Equal(8, rows.Length)
            Assert.All(rows, Sub(r) Assert.Contains("255", r.Split(","c)))
        End Using
    End Sub
End Class
