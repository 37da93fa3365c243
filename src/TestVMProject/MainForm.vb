' Loads light-show patterns and channel color maps from two XML files beside the executable,
' previews the chosen pattern as an animated pie drawing, and builds a comma-separated table of
' channel levels that it copies to the clipboard. At load, each pattern is stored in patternList
' and also flattened into the graphicarray flag table, which the timer reads on every tick, while
' the channel file fills colorchannelmap, Channelcount and animationangle. Timer1Tick relies on
' MainFormLoad having created MyImage and MyGraphic and filled those tables first. Button1Click
' reads the same patternList and colorchannelmap but writes into its own local level grid, driven
' by the on, off, fade, hold and timing fields of the form.
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CallType
Imports System.Threading

Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports System.Xml.XPath

Public Class MainForm

    ''' <summary>
    ''' Back buffer that MyGraphic draws on each tick before it is handed to PictureBox1.
    ''' </summary>
    Dim MyImage As Bitmap
    Dim myimage2 As Bitmap
    Dim MyGraphic As Graphics

    Dim timerj As Integer = 1
    ''' <summary>
    ''' Current preview step, counted from 1 and wrapped between 1 and the step count stored in
    ''' graphicarray(p, 0, 0, 0).
    ''' </summary>
    Dim timerk As Integer = 1
    Dim timerfirst As Boolean
    ''' <summary>
    ''' Indexed by pattern number (load order, equal to PatternSelect index + 1), step number,
    ''' channel number and color type; a 1 means that channel of that color is lit in that step, and
    ''' slot (p, 0, 0, 0) holds pattern p's step count.
    ''' </summary>
    Dim graphicarray(40, 1290, 30, 5) As Integer
    ''' <summary>
    ''' Maps a pattern channel number and color type 1 to 5 to the output row used in the exported
    ''' table.
    ''' </summary>
    Dim colorchannelmap(30, 10) As Integer
    Dim timerstep As Integer = 1
    Dim timerchannel As Integer = 1
    Dim bitx(30) As Integer
    Dim bity(30) As Integer
    Dim patternindex As Integer

    Dim channelmap(30, 30) As Integer
    ''' <summary>
    ''' Number of channels of each color type read from mtchannels.xml, using codes 1 white, 2 red,
    ''' 3 green, 4 multi, 5 blue.
    ''' </summary>
    Dim Channelcount(30) As Integer
    ''' <summary>
    ''' Degrees of pie per channel for each color type; for example, 4 red channels give Int(360 /
    ''' 4) = 90.
    ''' </summary>
    Dim animationangle(30) As Integer

    'Stuff for storing the pattern config
    Dim patternList As New Collection
  
    Dim SelectedPattern As Integer = 1
    Dim reverse As Boolean
    Dim invert As Boolean


    ''' <summary>
    ''' One channel's instruction within a step: color is a type code that indexes colorchannelmap,
    ''' and Hold and fade are percentages of the beat length used by the export.
    ''' </summary>
    Public Structure Channel_Action_Struct
        Dim action As String
        Dim color As Integer
        Dim Hold As Integer
        Dim fade As Integer
        Dim channelnumber As Integer
    End Structure
    ''' <summary>
    ''' step_index comes from the XML index attribute and is only printed; the steps are ordered by
    ''' their position in the XML.
    ''' </summary>
    Public Structure Step_action_Struct
        Dim actions As Collection
        Dim step_index As Integer
    End Structure
    Public Structure Pattern_Struct
        'Pattern struct stores both the description 
        'and the steps for a pattern
        Dim steps As Collection
        Dim name As String
        Dim description As String
    End Structure

    Public Sub TimeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Fills every lookup table from the two XML files, lists the channel counts, creates the
    ''' drawing buffer and starts the preview timer, so it must run before any tick or export.
    ''' </summary>
    Sub MainFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer = 1
        For i = 1 To 30 Step 1
            Dim j As Integer = 1
            For j = 1 To 30 Step 1
                Dim k As Integer = 1
                For k = 1 To 30 Step 1
                    Dim l As Integer = 1
                    For l = 1 To 3 Step 1
                        graphicarray(i, j, k, l) = 0
                    Next
                Next
            Next
        Next

        ' p counts patterns and q counts steps within the current pattern, both from 1, so table
        ' positions follow document order rather than the index attribute.
        Dim p As Integer = 1
        Dim q As Integer = 1

        'Do the patterns first
        Dim doc As New XmlDocument()
        Dim path As String = System.AppDomain.CurrentDomain.BaseDirectory + "mt.xml"
        ' Load throws if the file is missing or is not well-formed XML.
        doc.Load(path)

        ' "//entry" matches entry elements at any depth, and each one becomes one pattern.
        Dim nodes As XmlNodeList = doc.SelectNodes("//entry")
        For Each node As XmlNode In nodes
            Dim newpattern As New Pattern_Struct()

            ' A missing attribute makes SelectSingleNode return Nothing, so the InnerText access
            ' throws.
            newpattern.name = node.SelectSingleNode("@Name").InnerText
            newpattern.description = node.SelectSingleNode("@Description").InnerText
            'add this to the selection lst
            PatternSelect.Items.Add(newpattern.name)

            Dim stepnodes As XmlNodeList = node.SelectNodes("step")
            Dim patternsteps As New Collection()
            For Each stepnode As XmlNode In stepnodes
                Dim newstep As New Step_action_Struct()
                ' The text is converted implicitly to Integer, so non-numeric text throws an
                ' InvalidCastException.
                newstep.step_index = stepnode.SelectSingleNode("@index").InnerText
                Console.WriteLine("Step" & newstep.step_index)
                Dim channels As XmlNodeList = stepnode.SelectNodes("channel")
                Dim stepactions As New Collection()
                For Each channel As XmlNode In channels
                    Dim newCAS As New Channel_Action_Struct()
                    newCAS.channelnumber = channel.SelectSingleNode("@Number").InnerText
                    newCAS.action = channel.SelectSingleNode("action").InnerText
                    newCAS.fade = channel.SelectSingleNode("fade").InnerText
                    newCAS.Hold = channel.SelectSingleNode("hold").InnerText
                    newCAS.color = channel.SelectSingleNode("color").InnerText

                    ' Any channel action marks the channel as lit for the preview, whatever its
                    ' action text, fade or hold.
                    graphicarray(p, q, newCAS.channelnumber, newCAS.color) = 1

                    stepactions.Add(newCAS)
                Next
                newstep.actions = stepactions
                patternsteps.Add(newstep)
                q = 1 + q
            Next
            newpattern.steps = patternsteps
            ' The name is the collection key, so two entries with the same name make Add throw an
            ' ArgumentException.
            patternList.Add(newpattern, newpattern.name)
            ' After the step loop q is one past the last step; for example, 4 steps leave q = 5,
            ' and 4 is stored.
            graphicarray(p, 0, 0, 0) = q - 1  'need to define the last step
            q = 1
            p += 1
        Next

        'default the listbox to the first pattern
        PatternSelect.SelectedIndex = 0




        'go get the channel maps
        Dim docChannels As New XmlDocument()
        Dim pathChannels As String = System.AppDomain.CurrentDomain.BaseDirectory + "mtchannels.xml"
        docChannels.Load(pathChannels)
        Dim nodesChannels As XmlNodeList = docChannels.SelectNodes("//Channel")
        For Each nodeChannel As XmlNode In nodesChannels
            ' Upper-casing the text makes the color names case-insensitive.
            Dim color As String = UCase(nodeChannel.SelectSingleNode("@Color").InnerText)
            Dim number As Integer = nodeChannel.SelectSingleNode("@Number").InnerText
            Dim outputChannel As Integer = nodeChannel.SelectSingleNode("@OutputChannel").InnerText
            Dim channeltype As Integer

            If (color = "WHITE") Then channeltype = 1
            If (color = "RED") Then channeltype = 2
            If (color = "GREEN") Then channeltype = 3
            If (color = "MULTI") Then channeltype = 4
            If (color = "BLUE") Then channeltype = 5

            Channelcount(channeltype) = Channelcount(channeltype) + 1
            ' A later entry with the same number and color overwrites the earlier output channel.
            colorchannelmap(number, channeltype) = outputChannel

        Next
        Dim j2 As Integer = 1
        Dim counter As String
        'return the number of channels defined
        For j2 = 1 To 5 Step 1
            If Channelcount(j2) > 0 Then
                ' Int truncates the angle; for example, 7 channels give Int(51.43) = 51 degrees
                ' each.
                animationangle(j2) = Int(360 / (Channelcount(j2)))
            Else
                animationangle(j2) = 0
            End If
        Next
        If Channelcount(1) > 0 Then
            counter = "White:" & Channelcount(1)
            ChannelsDetected.Items.Add(counter)
        End If
        If Channelcount(2) > 0 Then
            counter = "Red:" & Channelcount(2)
            ChannelsDetected.Items.Add(counter)
        End If
        If Channelcount(3) > 0 Then
            counter = "Green:" & Channelcount(3)
            ChannelsDetected.Items.Add(counter)
        End If
        If Channelcount(4) > 0 Then
            counter = "Multi:" & Channelcount(4)
            ChannelsDetected.Items.Add(counter)
        End If
        If Channelcount(5) > 0 Then
            counter = "Blue:" & Channelcount(5)
            ChannelsDetected.Items.Add(counter)
        End If


        MyImage = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        MyGraphic = Graphics.FromImage(MyImage)


        'set the timer to start flashing...
        timer1.Interval = 60000 / CDbl(bpm.Text)
        timer1.Enabled = True
        timerfirst = True
        UseBPM.Checked = True

    End Sub

    Sub Label5Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Sub GroupBox1Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' patternList is 1-based, hence the + 1; setting the interval restarts the timer's countdown,
    ''' but timerk is not reset, so the preview continues from its current step number.
    ''' </summary>
    Sub PatternSelectSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newpattern As New Pattern_Struct()
        newpattern = CType(patternList.Item(PatternSelect.SelectedIndex + 1), Pattern_Struct)
        PatternDescription.Text = newpattern.description

        'restart the counter (timer1 intsequence)
        timer1.Interval = 60000 / CDbl(bpm.Text)


    End Sub

    Sub TimeSizeClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Sub OffValueTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Sub OnValueTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Sub ChannelsDetectedSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        reverse = False
        invert = False

    End Sub

    Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim aboutstring As String

        aboutstring = "MegatreeMaker <c>2009 Ixmelix Bravedex (author@megatree.example)." & vbCrLf & _
        "Many patterns and descriptions from www.lightpatterns.example, " & vbCrLf & _
        " used with permission and many thanks!"

        MessageBox.Show(aboutstring)

    End Sub

    ''' <summary>
    ''' Each pattern step takes one beat of ticks, and each channel action holds its output row at
    ''' OnValue for hold ticks and then ramps down toward OffValue over fade ticks; rows are output
    ''' channels and columns are ticks.
    ''' </summary>
    Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '60000 = 60 seconds (1 minute) and by 60 beats per=  1 minute ofmusic
        'so beatinterval is try the tick for 1 minute of music
        Dim beatIntervalText As String
        Dim timing_correction As Double

        beatIntervalText = BeatInterval.Text

        ' In BPM mode the beat length in ticks is truncated, and the lost fraction is kept for a
        ' correction after each iteration; for example, tick 50 ms and 130 bpm give 1200 / 130 =
        ' 9.23, so 9 ticks with 0.23 left over.
        If UseBPM.Checked = True Then
            beatIntervalText = Int(((60000 / CDbl(tickFrequency.Text)) / CDbl(bpm.Text)))
            Dim desired_time_btwn_iterations As Double
            desired_time_btwn_iterations = (60000 / CDbl(tickFrequency.Text)) / CDbl(bpm.Text)
            timing_correction = desired_time_btwn_iterations - CDbl(beatIntervalText)

        End If

        Dim iterationsText As String
        iterationsText = iterations.Text


        ' This local grid hides the field of the same name; it is indexed by output row and then
        ' tick, with ticks starting at 1.
        Dim graphicarray(100, 100000) As Integer
        Dim i As Integer
        Dim j2 As Integer
        Dim timeinticks As Integer = 0

        Dim clipboardText As String = ""

        If Int(OffValue.Text) > Int(OnValue.Text) Then
            MessageBox.Show("Off Value cannot be greater than On Value...resetting to 0")
            OffValue.Text = "0"
        End If
        If Int(OnValue.Text) < Int(OffValue.Text) Then
            MessageBox.Show("On Value cannot be less than Off Value...resetting ot 255")
            OnValue.Text = "255"
        End If

        Dim newpattern As New Pattern_Struct()
        newpattern = CType(patternList.Item(PatternSelect.SelectedIndex + 1), Pattern_Struct)

        Dim max_output_channel As Integer = 1
        Dim timeoffset As Integer = 0
        Dim offLevel As Integer = Int(OffValue.Text)
        'set everything to the off value
        For j2 = 0 To 100 Step 1
            For i = 0 To 100000 Step 1
                graphicarray(j2, i) = offLevel
            Next
        Next

        Dim l As Integer
        Dim steps As Integer

        Dim stepaction As New Step_action_Struct()

        ' The whole pattern repeats once per iteration; with ReversePattern checked, a 4-step
        ' pattern is walked 4, 3, 2, 1.
        For j2 = 1 To CInt(iterationsText) 'these are number of pattereations
            For l = 1 To newpattern.steps.Count Step 1
                If ReversePattern.Checked Then
                    steps = newpattern.steps.Count - l + 1
                    stepaction = CType(newpattern.steps.Item(steps), Step_action_Struct) 'need to check the null object before calling this
                Else
                    stepaction = CType(newpattern.steps.Item(l), Step_action_Struct) 'need to check the null object before calling this
                End If

                Dim channelaction As New Channel_Action_Struct
                Dim k As Integer
                For k = 1 To stepaction.actions.Count Step 1
                    channelaction = CType(stepaction.actions.Item(k), Channel_Action_Struct) 'need to check the null object before calling this
                    ' max_output_channel sets how many rows are copied; it starts at 1 so at least
                    ' one row is written.
                    If (colorchannelmap(channelaction.channelnumber, channelaction.color) > max_output_channel) Then
                        max_output_channel = colorchannelmap(channelaction.channelnumber, channelaction.color)
                    End If
                    Dim channelnumber As Integer = channelaction.channelnumber
                    Dim hold As Integer = channelaction.Hold
                    Dim fade As Integer
                    Dim color As Integer = channelaction.color

                    ' A non-empty OverRideFade replaces every action's own fade percentage.
                    If String.IsNullOrEmpty(OverRideFade.Text) Then
                        fade = channelaction.fade
                    Else
                        fade = Int(OverRideFade.Text)
                    End If
                    If String.IsNullOrEmpty(OverRideHold.Text) Then
                        ' Hold is a percentage of the beat; with a 9-tick beat and hold 50, 9 * 50
                        ' / 100 = 4.5, which the Integer assignment rounds to 4.
                        hold = (beatIntervalText * hold) / 100
                    Else
                        hold = beatIntervalText * Int(OverRideHold.Text) / 100
                    End If
                    ' A hold of 1 tick is the minimum, so every action lights at least one tick.
                    If hold = 0 Then hold = 1

                    Dim b As Integer
                    For b = 1 To hold Step 1
                        ' The hold occupies ticks timeoffset + 1 through timeoffset + hold of the
                        ' mapped output row.
                        graphicarray(colorchannelmap(channelnumber, color), b + timeoffset) = Int(OnValue.Text)
                    Next
                    ' The fade loop writes fade_ticks + 1 cells starting on the last hold tick;
                    ' with on 255, off 0 and 5 fade ticks the cells are 255, 204, 153, 102, 51, 0,
                    ' and with 0 or 1 tick a step of 255 drops straight to off.
                    Dim fade_ticks As Integer = Int((Int(beatIntervalText) * fade) / 100)
                    Dim step_size As Integer
                    If (fade_ticks > 1) Then
                        step_size = Int((Int(OnValue.Text) - offLevel) / fade_ticks)
                    Else
                        step_size = 255
                    End If
                    Dim t As Integer
                    t = Int(OnValue.Text)
                    For b = 0 To fade_ticks Step 1
                        ' Later writes to the same row win, so a fade that runs past its beat is
                        ' replaced where the next step writes that row.
                        graphicarray(colorchannelmap(channelnumber, color), b + timeoffset + hold) = t
                        t = t - step_size
                        If (t < offLevel) Then t = offLevel
                    Next
                Next
                ' timeoffset advances one beat per step, so step n of an iteration starts (n - 1)
                ' beats after the iteration's start.
                timeinticks = timeinticks + beatIntervalText
                timeoffset = timeinticks
            Next
            ' In BPM mode the fractions lost to truncation are added back per iteration; for
            ' example, 0.23 * 4 steps = 0.92 truncates to 0, so no tick is added. Otherwise the
            ' typed IterationCorrection tick count is added.
            If UseBPM.Checked Then
                timeoffset = timeoffset + Int(timing_correction * newpattern.steps.Count)
            Else
                timeoffset += Int(IterationCorrection.Text)
            End If
            timeinticks = timeoffset
        Next

        Dim a As Integer

        ' Only rows 1 to the highest output channel used are written, each ending with a 0 and a
        ' line break; invert mirrors a level within the range as on + off - value, so with on 255
        ' and off 10, 10 becomes 255.
        For j2 = 1 To max_output_channel Step 1
            For a = 1 To timeinticks Step 1


                If InvertOnOff.Checked = True Then 'invert colors
                    clipboardText = clipboardText & CStr((Int(OnValue.Text) - graphicarray(j2, a)) + offLevel) & ","
                Else
                    clipboardText = clipboardText & graphicarray(j2, a) & ","
                End If
            Next

            clipboardText = clipboardText & "0" & vbCrLf
        Next
        ' Replaces the clipboard contents with the whole table as text.
        Clipboard.SetText(clipboardText)
    End Sub

    Sub RadioButton1CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SelectedPattern = 1

    End Sub
    ''' <summary>
    ''' These radio handlers only set fields; the preview and the export read the ReversePattern and
    ''' InvertOnOff checkboxes instead.
    ''' </summary>
    Sub RadioButton6CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        invert = False
    End Sub
    Sub RadioButton7CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        invert = True
    End Sub
    Sub RadioButton8CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        reverse = False
    End Sub
    Sub RadioButton9CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        reverse = True
    End Sub
    Sub ToolTip1Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs)

    End Sub

    Sub PictureBox1Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Sub MainFormPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
       

    End Sub

    Sub PictureBox1Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Each tick shows the step timerk of the selected pattern and then moves timerk one step, so
    ''' one timer interval equals one pattern step.
    ''' </summary>
    Sub Timer1Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'this draws the picturebox on the backbuffer and then draws it when
        'it is set to be complete
        Dim j As Integer

        Dim myBrush2 As Brush = Brushes.White

        Dim myPen2 As New Pen(Color.Green, 5)
        Dim myPen3 As New Pen(Color.Red, 5)

        Dim myBrush As Brush = Brushes.Black
        ' Inverting swaps the colors, painting the background disc white so that lit white
        ' channels are drawn black.
        If InvertOnOff.Checked Then

            MyGraphic.FillPie(myBrush2, 1, 1, 140, 140, 0, 360)
        Else
            MyGraphic.FillPie(myBrush, 1, 1, 140, 140, 0, 360)
        End If

        ' White channels fill wedges of animationangle(1) degrees starting at (j - 1) times that
        ' angle; with 3 white channels, channel 2 spans 120 to 240 degrees. Red and green draw
        ' outlined wedges on smaller circles so all three colors can show at once, and channels
        ' are drawn by pattern number, not output row.
        For j = 1 To Channelcount(1) Step 1

            If graphicarray(PatternSelect.SelectedIndex + 1, timerk, j, 1) = 1 Then
                If InvertOnOff.Checked Then
                    MyGraphic.FillPie(myBrush, 1, 1, 140, 140, (j - 1) * animationangle(1), (animationangle(1)))
                Else
                    MyGraphic.FillPie(myBrush2, 1, 1, 140, 140, (j - 1) * animationangle(1), (animationangle(1)))
                End If


            End If
        Next

        For j = 1 To Channelcount(2) Step 1
            If graphicarray(PatternSelect.SelectedIndex + 1, timerk, j, 2) = 1 Then
                MyGraphic.DrawPie(myPen3, 3, 3, 135, 135, (j - 1) * animationangle(2), (animationangle(2)))

            End If
        Next
        For j = 1 To Channelcount(3) Step 1
            If graphicarray(PatternSelect.SelectedIndex + 1, timerk, j, 3) = 1 Then
                MyGraphic.DrawPie(myPen2, 9, 9, 125, 125, (j - 1) * animationangle(3), (animationangle(3)))

            End If
        Next
        StepNumber.Text = timerk

        ' Reversing below 1 wraps to the last step stored in slot (p, 0, 0, 0), and going forward
        ' past that step wraps back to 1.
        If ReversePattern.Checked Then
            timerk = timerk - 1
            If timerk < 1 Then timerk = graphicarray(PatternSelect.SelectedIndex + 1, 0, 0, 0)
        Else
            timerk = timerk + 1
            If timerk > graphicarray(PatternSelect.SelectedIndex + 1, 0, 0, 0) Then timerk = 1
        End If


        'set the current image to this drawing
        myimage2 = MyImage
        ' myimage2 refers to the same Bitmap as MyImage, so the picture box shows the buffer that
        ' the next tick draws over.
        PictureBox1.Image = myimage2

        ' The pens are created on every tick and released here; the brushes are shared system
        ' brushes and are not disposed.
        myPen2.Dispose()
        myPen3.Dispose()

    End Sub

    Sub BeatIntervalTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' BPM mode times steps from bpm and the tick frequency, while manual mode uses the typed
    ''' BeatInterval and IterationCorrection.
    ''' </summary>
    Sub UseBPMCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'enables
        If UseBPM.Checked = True Then
            bpm.Enabled = True
            tickFrequency.Enabled = True
            BeatInterval.Enabled = False
            IterationCorrection.Enabled = False
        Else
            bpm.Enabled = False
            tickFrequency.Enabled = True
            BeatInterval.Enabled = True
            IterationCorrection.Enabled = True
        End If
    End Sub

    Sub Label10Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Sub Label11Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Sub Label9Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Sub BpmTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Uses the same one-beat-per-step formula as the load and pattern-change code.
    ''' </summary>
    Sub BpmLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'restart the timer.
        timer1.Interval = 60000 / CDbl(bpm.Text)
    End Sub
    Sub TickFrequencyLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If UseBPM.Checked Then
            BpmLeave(sender, e)
        Else
            ' In manual mode a preview step lasts the tick length times the ticks per beat; for
            ' example, 50 ms * 10 = 500 ms, matching the export's beat length.
            timer1.Interval = (CDbl(TickFrequency.Text) * CDbl(BeatInterval.Text))
        End If

    End Sub
    Sub BeatIntervalLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Applies the same manual-mode formula as TickFrequencyLeave, whichever mode is selected.
        timer1.Interval = (CDbl(tickFrequency.Text) * CDbl(BeatInterval.Text))

    End Sub
End Class
