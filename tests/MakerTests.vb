' The rules of MegaTree Maker's start, preview and Copy Pattern to Clipboard, on files that GO wrote.
Public Class MakerTests

    ''' <summary>The ticks (from 1) at which a row rises to the On level.</summary>
    Private Shared Function Onsets(row As String) As Integer()
        ' Only rising edges count: for "0,255,255,0,255" the result is {2, 5}, the 1-based ticks
        ' where 255 opens the row or follows a lower level.
        Dim levels = row.Split(","c)
        Return Enumerable.Range(0, levels.Length).
            Where(Function(i) levels(i) = "255" AndAlso (i = 0 OrElse levels(i - 1) <> "255")).
            Select(Function(i) i + 1).ToArray()
    End Function

    <Fact>
    Public Sub StartMapsColourNamesToCodesAndCountsThem()
        ' The arguments run white, red, green, blue, multi, yet the list shows Multi before Blue,
        ' so the detected order differs from the argument order.
        Generate("5", "4", "3", "2", "1")
        Using m = Maker()
            Assert.Equal({"White:5", "Red:4", "Green:3", "Multi:1", "Blue:2"},
                         Find(Of ListBox)(m, "ChannelsDetected").Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub StepWithNoChannelKeepsItsTicksDark()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "iterations").Text = "1"
            ' Sixteen steps of 12 ticks; step 8 is the dark frame between the two wipes.
            Dim rows = Copy(m, "Ying on/Yang off-Red/Green")
            ' There is one row per channel, 8 for each of three colours, and each row holds 16 ×
            ' 12 ticks plus one field, 193.
            Assert.Equal(24, rows.Length)
            Assert.All(rows, Sub(r) Assert.Equal(16 * 12 + 1, r.Split(","c).Length))
            ' Index 95 is tick 96, the last tick of step 8 (ticks 85 to 96), and it is 0 in every
            ' row.
            Assert.All(rows, Sub(r) Assert.Equal("0", r.Split(","c)(95)))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewStepCounterWrapsAtEachPatternsOwnStepCount()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Dim counter = Find(Of TextBox)(m, "StepNumber")
            ' Around and Back has 15 steps, Whirling Dervish 8.
            Find(Of ListBox)(m, "PatternSelect").SelectedItem = "Around and Back"
            For i = 1 To 15
                m.Timer1Tick(Nothing, EventArgs.Empty)
            Next
            ' The 15th tick shows 15 and the 16th wraps to 1, so the wrap follows this pattern's
            ' count and not Whirling Dervish's 8.
            Assert.Equal("15", counter.Text)
            m.Timer1Tick(Nothing, EventArgs.Empty)
            Assert.Equal("1", counter.Text)
            Find(Of CheckBox)(m, "ReversePattern").Checked = True
            m.Timer1Tick(Nothing, EventArgs.Empty)
            m.Timer1Tick(Nothing, EventArgs.Empty)
            ' After reversing at step 1, the second tick is back at 1 and the third wraps down to
            ' 15.
            Assert.Equal("1", counter.Text)
            m.Timer1Tick(Nothing, EventArgs.Empty)
            Assert.Equal("15", counter.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewInvertSwapsBlackAndWhite()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of CheckBox)(m, "InvertOnOff").Checked = True
            m.Timer1Tick(Nothing, EventArgs.Empty)
            Assert.False(Lit(m, 22.5))
            ' Inverted, the lit point of step 1 goes dark and the point at 202.5, on the opposite
            ' side, is lit.
            Assert.True(Lit(m, 202.5))
        End Using
    End Sub

    <Fact>
    Public Sub CopyTimingFollowsBpmOrTicksAndCarriesTheCorrection()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "iterations").Text = "2"
            ' 90 BPM at 50 ms: 13.33 ticks a step, 13 used; 8 steps lose 2.67, so 2 ticks go
            ' before the second pass and every step of it.
            Find(Of TextBox)(m, "bpm").Text = "90"
            Dim rows = Copy(m, "Whirling Dervish")
            ' Row 0 rises at tick 1 and again at 107: 8 steps of 13 ticks make 104, plus 2
            ' correction ticks.
            Assert.Equal({1, 107}, Onsets(rows(0)))
            ' Row 1 starts one step later: 1 + 13 = 14, and 14 + 106 = 120.
            Assert.Equal({14, 120}, Onsets(rows(1)))
            ' Two passes of 106 ticks plus one field give 213.
            Assert.Equal(2 * 106 + 1, rows(0).Split(","c).Length)

            ' Ticks: 10 ticks per event and 3 ticks of Iteration Correction.
            Find(Of RadioButton)(m, "radioButton1").Checked = True
            Find(Of TextBox)(m, "BeatInterval").Text = "10"
            Find(Of TextBox)(m, "IterationCorrection").Text = "3"
            rows = Copy(m, "Whirling Dervish")
            ' Each pass is 8 × 10 + 3 = 83 ticks, so row 1 rises at 11 and again at 11 + 83 = 94.
            Assert.Equal({11, 94}, Onsets(rows(1)))
            Assert.Equal(2 * 83 + 1, rows(1).Split(","c).Length)
        End Using
    End Sub

    <Fact>
    Public Sub CopyOverRidesHoldAndFadeHoldsAtLeastOneTickAndClampsAtOff()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "iterations").Text = "1"
            Find(Of TextBox)(m, "OffValue").Text = "100"
            ' 12 ticks a step: a 25% hold is 3 ticks, a 10% fade one tick that falls to Off.
            Find(Of TextBox)(m, "OverRideHold").Text = "25"
            Find(Of TextBox)(m, "OverRideFade").Text = "10"
            ' The row holds 3 ticks at 255, then 10% of 12 is 1.2, a single fade tick that already
            ' lands on Off at 100.
            Assert.StartsWith("255,255,255,100,100,", Copy(m, "Whirling Dervish")(0))
            Find(Of TextBox)(m, "OverRideHold").Text = "0"
            ' A 0% hold still keeps one tick at 255.
            Assert.StartsWith("255,100,100,", Copy(m, "Whirling Dervish")(0))
        End Using
    End Sub

    <Fact>
    Public Sub CopyInvertsLevelsAndReversesSteps()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "iterations").Text = "1"
            Find(Of CheckBox)(m, "InvertOnOff").Checked = True
            ' Inversion mirrors the levels: 255 - 241 = 14 and 255 - 227 = 28.
            Assert.StartsWith("0,0,0,0,0,0,14,28,", Copy(m, "Whirling Dervish")(0))
            Find(Of CheckBox)(m, "InvertOnOff").Checked = False
            Find(Of CheckBox)(m, "ReversePattern").Checked = True
            Dim rows = Copy(m, "Whirling Dervish")
            ' Reversed, channel 8 (row 7) lights at tick 1, and channel 1 waits until 7 × 12 + 1 =
            ' 85.
            Assert.Equal({1}, Onsets(rows(7)))
            Assert.Equal({85}, Onsets(rows(0)))
        End Using
    End Sub

    <Fact>
    Public Sub CopyWithOffAboveOnSaysSoAndResetsOff()
        Generate("8", "8", "8", "0", "0")
        Using m = Maker()
            Find(Of TextBox)(m, "OffValue").Text = "300"
            Dim said = Messages(Sub() Find(Of Button)(m, "button1").PerformClick(), m)
            Assert.Equal({"Off Value cannot be greater than On Value...resetting to 0"}, said)
            Assert.Equal("0", Find(Of TextBox)(m, "OffValue").Text)
            ' The copy still runs after the reset: the clipboard text starts with a row at 255.
            Assert.StartsWith("255,", Clipboard.GetText())
        End Using
    End Sub
End Class
