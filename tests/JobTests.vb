' One test a job of ../shared/JOBS.md, through the programs' own forms.
Public Class JobTests

    <Fact>
    Public Sub G1_GoWritesChannelMapAndPatternLibrary()
        ' GO's whole reply is expected to be this one message, so any extra or different line
        ' fails the test.
        Assert.Equal({"All Done!...Ready to go"}, Generate("2", "1", "0", "0", "0"))

        ' Without interleaving, the two whites take outputs 1 and 2 and red follows at 3, each
        ' name numbered within its own colour.
        Assert.Equal({"White1>1", "White2>2", "Red1>3"}, Channels())
        Dim first = XDocument.Load(Path.Combine(Folder, "mt.xml")).Root.Element("entry")
        Assert.Equal("Whirling Dervish", first.@Name)
        ' Index 1 is the second step, where Whirling Dervish lights white 2 alone.
        Assert.Equal({"2"}, first.Elements("step")(1).Elements("channel").Select(Function(c) c.@Number))

        ' The wipe numbers its steps 1 to 16 in order, the dark frames 8 and 16 among them.
        Generate("8", "8", "8", "0", "0")
        ' Last() takes the final entry written; with red and green present that is the Ying
        ' on/Yang off entry.
        Dim wipe = XDocument.Load(Path.Combine(Folder, "mt.xml")).Root.Elements("entry").Last()
        ' Comparing the index texts with 1 to 16 shows that the dark steps 8 and 16 still carry
        ' their index, so no number is skipped.
        Assert.Equal(Enumerable.Range(1, 16).Select(Function(i) CStr(i)), wipe.Elements("step").Select(Function(s) s.@index))
    End Sub

    <Fact>
    Public Sub M1_StartListsPatternsAndChannels()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Dim patterns = Find(Of ListBox)(m, "PatternSelect")
            ' With no blue or multi, the 13 are four leading patterns, three WaxOn pairs from
            ' white, red and green, Two Blade Prop, Jump!, Two Color Clock and three Yin/Yang
            ' entries.
            Assert.Equal(13, patterns.Items.Count)
            Assert.Equal("Whirling Dervish", patterns.SelectedItem)
            Assert.Equal({"White:8", "Red:8", "Green:8"}, Find(Of ListBox)(m, "ChannelsDetected").Items.Cast(Of String)())
            Dim timer As Timer = Field(m, "timer1")
            Assert.True(timer.Enabled)
            ' 600 ms is one beat at 100 BPM (60000 / 100), the rate the preview starts with.
            Assert.Equal(600, timer.Interval)
        End Using
    End Sub

    <Fact>
    Public Sub M2_SelectShowsDescriptionAndResetsSpeed()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "bpm").Text = "120"
            Find(Of ListBox)(m, "PatternSelect").SelectedItem = "Circle Fill"
            Assert.StartsWith("Start with a single wedge", Find(Of TextBox)(m, "PatternDescription").Text)
            ' 500 ms is 60000 / 120, so choosing a pattern derives the interval again from the BPM
            ' typed before it.
            Assert.Equal(500, CType(Field(m, "timer1"), Timer).Interval)
        End Using
    End Sub

    <Fact>
    Public Sub M3_PreviewDrawsTheCurrentStep()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            ' The test drives ticks by calling the handler directly, so it never waits on the real
            ' timer.
            m.Timer1Tick(Nothing, EventArgs.Empty)
            Assert.Equal("1", Find(Of TextBox)(m, "StepNumber").Text)
            ' Step 1 lights the point at 22.5 but not the one at 67.5; step 2 moves the light on
            ' to 67.5.
            Assert.True(Lit(m, 22.5))
            Assert.False(Lit(m, 67.5))
            m.Timer1Tick(Nothing, EventArgs.Empty)
            Assert.Equal("2", Find(Of TextBox)(m, "StepNumber").Text)
            Assert.True(Lit(m, 67.5))
        End Using
    End Sub

    <Fact>
    Public Sub M4_EventMeasurementSwitchesTimingBoxes()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of RadioButton)(m, "radioButton1").Checked = True
            Assert.False(Find(Of TextBox)(m, "bpm").Enabled)
            Assert.True(Find(Of TextBox)(m, "BeatInterval").Enabled)
            Assert.True(Find(Of TextBox)(m, "IterationCorrection").Enabled)
            Find(Of TextBox)(m, "BeatInterval").Text = "10"
            ' Leaving the box is what applies the value: 10 ticks of 50 ms give 500 ms.
            m.BeatIntervalLeave(Nothing, EventArgs.Empty)
            Assert.Equal(500, CType(Field(m, "timer1"), Timer).Interval)

            Find(Of RadioButton)(m, "UseBPM").Checked = True
            Assert.True(Find(Of TextBox)(m, "bpm").Enabled)
            Assert.False(Find(Of TextBox)(m, "BeatInterval").Enabled)
            m.BpmLeave(Nothing, EventArgs.Empty)
            ' Back on BPM with the box still at 100, the interval returns to 600 ms.
            Assert.Equal(600, CType(Field(m, "timer1"), Timer).Interval)
        End Using
    End Sub

    <Fact>
    Public Sub M5_CopyPutsOneRowOfLevelsPerChannel()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "iterations").Text = "1"
            Dim rows = Copy(m, "Whirling Dervish")
            ' 100 BPM at 50 ms ticks: 12 ticks a step, 6 held, then 18 fading by 14 a tick.
            Assert.Equal(8, rows.Length)
            ' Eight steps of 12 ticks make 96 levels, and the row holds one field more, 97.
            Assert.Equal(8 * 12 + 1, rows(0).Split(","c).Length)
            ' The level is 255 for 6 ticks, then 255 - 14 = 241 and 241 - 14 = 227.
            Assert.StartsWith("255,255,255,255,255,255,241,227,", rows(0))
            ' Channel 2 stays at 0 through the 12 ticks of step 1 and rises at tick 13.
            Assert.StartsWith(String.Join(",", Enumerable.Repeat("0", 12)) & ",255,", rows(1))
        End Using

        ' A run longer than 32767 ticks: one channel, 33000 ticks per event.
        Generate("1", "0", "0", "0", "0")
        Using m = Maker()
            Find(Of RadioButton)(m, "radioButton1").Checked = True
            Find(Of TextBox)(m, "iterations").Text = "1"
            Find(Of TextBox)(m, "BeatInterval").Text = "33000"
            ' 33000 is past 32767, the Int16 maximum, yet the single row still holds every tick
            ' plus the extra field.
            Assert.Equal(33000 + 1, Copy(m, "Whirling Dervish").Single().Split(","c).Length)
        End Using
    End Sub

    <Fact>
    Public Sub M6_AboutShowsCredits()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Dim said = Messages(Sub() Find(Of Button)(m, "button2").PerformClick(), m)
            ' The About button's only message opens with the credit line.
            Assert.StartsWith("MegatreeMaker <c>2009", said.Single())
        End Using
    End Sub

    <Fact>
    Public Sub Together_MakerCopiesToTheOutputsThatGeneratorInterleaved()
        Generate("2", "2", "0", "0", "0", interleave:=True)
        Using m = Maker()
            Find(Of TextBox)(m, "iterations").Text = "1"
            Dim rows = Copy(m, "WaxOn WaxOff - White/Red")
            ' Outputs run White 1, Red 1, White 2, Red 2; step 1 lights White 1 and Red 2.
            Assert.Equal(4, rows.Length)
            ' Tick 1 of each row has White 1 and Red 2 on, and Red 1 and White 2 off.
            Assert.Equal({"255", "0", "0", "255"}, rows.Select(Function(r) r.Split(","c)(0)))
            ' Field 12 is tick 13, the first tick of step 2, where the lit pair swaps to Red 1 and
            ' White 2.
            Assert.Equal({"255", "255"}, {rows(1).Split(","c)(12), rows(2).Split(","c)(12)})
        End Using
    End Sub
End Class
