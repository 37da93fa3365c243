' The rules of MTGenerateConfig's GO, read back from the files it writes and through MegaTree Maker.
Public Class GeneratorTests

    Private Shared Function Entries() As IEnumerable(Of XElement)
        Return XDocument.Load(Path.Combine(Folder, "mt.xml")).Root.Elements("entry")
    End Function

    <Fact>
    Public Sub InterleavedOrderFollowsEachWhiteWithItsPartners()
        Generate("2", "1", "1", "1", "1", interleave:=True)
        Assert.Equal({"White1>1", "Red1>2", "Green1>3", "Multi1>4", "Blue1>5",
                      "White2>6", "Red2>7", "Green2>8", "Multi2>9", "Blue2>10"}, Channels())
        ' Only the white count drives the interleaved loop.
        Generate("0", "3", "3", "0", "0", interleave:=True)
        Assert.Empty(Channels())
    End Sub

    <Fact>
    Public Sub EntriesAppearOnlyWhenTheirColoursArePresent()
        ' Red "8" and green "08" are different texts, so no Yin/Yang entries.
        Generate("8", "8", "08", "8", "0")
        Assert.Equal({"Whirling Dervish", "Around and Back", "Circle Fill", "PacMan (circle Fill and back again)",
                      "WaxOn WaxOff - White/Red", "WaxOn WaxOff - White/Green", "WaxOn WaxOff - White/Blue",
                      "WaxOn WaxOff - Red/Green", "WaxOn WaxOff - Red/Blue", "WaxOn WaxOff - Green/Blue",
                      "Two Blade Prop", "Jump!", "Two Color Clock"}, Entries().Select(Function(e) e.@Name))
        Generate("8", "0", "0", "0", "2")
        Dim names = Entries().Select(Function(e) e.@Name).Skip(4)
        Assert.Equal({"WaxOn WaxOff - White/Multi", "Two Blade Prop", "Jump!", "Two Color Clock",
                      "Yin/Yang-rotate-Red/Green", "Ramp up to Yin/Yang-rotate-Red/Green", "Ying on/Yang off-Red/Green"}, names)
    End Sub

    <Fact>
    Public Sub OddWhiteCountRoundsTheHalfAndGuardsTheTwoBladeProp()
        Generate("7", "0", "0", "0", "0")
        ' Half of 7 rounds to 4, so the pair 4 and 8 is dropped.
        Dim prop = Entries().Single(Function(e) e.@Name = "Two Blade Prop")
        Assert.Equal({"1 5", "2 6", "3 7"},
                     prop.Elements("step").Select(Function(s) String.Join(" ", s.Elements("channel").Select(Function(c) c.@Number))))
    End Sub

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
