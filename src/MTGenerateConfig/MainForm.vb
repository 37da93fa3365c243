' Builds two XML files from the channel counts typed into the form's text boxes. One is a channel
' map listing every coloured channel with its running output number. The other is a set of named
' light patterns, each made of numbered steps. GOClick does all the work in one pass, re-reading
' the text boxes each time it needs a count, and calls WriteDefaultChannel to emit each lit
' channel inside whichever step element is open. Each WriteStartElement is matched by a
' WriteEndElement in the same block, and that pairing produces the Channels/Channel and
' patterns/entry/step/channel nesting.
Imports System.Xml

Public Class MainForm
		
		''' <summary>
		''' Writes one channel element holding a Number attribute and action, color, hold and fade
		''' children. It must be called while a step element is open on the same writer. The final
		''' WriteEndElement closes the channel itself, so the writer is left at the same depth it
		''' had on entry.
		''' </summary>
		Public Sub WriteDefaultChannel(writer as XmlTextWriter, ChannelNum as integer, color as integer, hold as Integer, fade as integer)
		 
			' The integers become their decimal text through implicit conversion.
			writer.WriteStartElement("channel")
			writer.WriteAttributeString("Number", ChannelNum)
			writer.WriteStartElement("action")
			writer.WriteString("On")
			writer.WriteEndElement()
			writer.WriteStartElement("color")
			writer.WriteString(color)
			writer.WriteEndElement()
			writer.WriteStartElement("hold")
			writer.WriteString(hold)
			writer.WriteEndElement()
			writer.WriteStartElement("fade")
			writer.WriteString(fade)
			writer.WriteEndElement()
			writer.WriteEndElement()

		End Sub	
	
		''' <summary>
		''' Writes the channel map first and closes its document, then writes every pattern entry
		''' into the second writer. Counts come from the text boxes through implicit
		''' string-to-number conversion. A non-numeric box throws at its first comparison; the
		''' Finally still closes both files, and the message at the end is skipped.
		''' </summary>
		Public Sub GOClick(sender As System.Object, e As System.EventArgs)
			' Both files go in the application's base directory, and an existing file of the same
			' name is overwritten.
			Dim writer As New XmlTextWriter(AppDomain.CurrentDomain.BaseDirectory & "mt.xml", nothing)
            Dim channelwriter As New XmlTextWriter(AppDomain.CurrentDomain.BaseDirectory & "mtchannels.xml", nothing)			
			writer.WriteStartDocument()
			writer.Formatting = Formatting.Indented
			writer.Indentation = 2
			channelwriter.WriteStartDocument()
			channelwriter.Formatting = Formatting.Indented
			channelwriter.Indentation = 2
			Try
			Dim ChannelNumCount as integer
			Dim ChannelNum as integer
			' The checkbox picks the channel map layout: all channels of one colour together, or
			' one of each colour per white index.
			if GroupColors.Checked = True then
				'This is a grouped color comfiguration
				'we will create channels in order of white, red, green, multi, blue
				channelwriter.WriteStartElement("Channels")
				' ChannelNumCount is the running output number and carries across all five colour
				' blocks. ChannelNum restarts at 1 for each colour.
				ChannelNumCount = 0
				if NumberWhite.Text > 0 then
					' In the grouped layout, White=2 and Red=2 give White 1→output 1, White
					' 2→output 2, Red 1→output 3, Red 2→output 4.
					for ChannelNum = 1 to NumberWhite.Text
						ChannelNumCount = ChannelNumCount + 1
						channelwriter.WriteStartElement("Channel")
						channelwriter.WriteAttributeString("Number", ChannelNum)
						channelwriter.WriteAttributeString("Color", "White")
						channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
						channelwriter.WriteEndElement()
					next
				end if
				if NumberRed.Text > 0 then
					for ChannelNum = 1 to NumberRed.Text
						ChannelNumCount = ChannelNumCount + 1
						channelwriter.WriteStartElement("Channel")
						channelwriter.WriteAttributeString("Number", ChannelNum)
						channelwriter.WriteAttributeString("Color", "Red")
						channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
						channelwriter.WriteEndElement()
					next
				end if
				if NumberGreen.Text > 0 then
					for ChannelNum = 1 to NumberGreen.Text
						ChannelNumCount = ChannelNumCount + 1
						channelwriter.WriteStartElement("Channel")
						channelwriter.WriteAttributeString("Number", ChannelNum)
						channelwriter.WriteAttributeString("Color", "Green")
						channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
						channelwriter.WriteEndElement()
					next
				end if
				if NumberMulti.Text > 0 then
					for ChannelNum = 1 to NumberMulti.Text
						ChannelNumCount = ChannelNumCount + 1
						channelwriter.WriteStartElement("Channel")
						channelwriter.WriteAttributeString("Number", ChannelNum)
						channelwriter.WriteAttributeString("Color", "Multi")
						channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
						channelwriter.WriteEndElement()
					next
				end if
				if NumberBlue.Text > 0 then
					for ChannelNum = 1 to NumberBlue.Text
						ChannelNumCount = ChannelNumCount + 1
						channelwriter.WriteStartElement("Channel")
						channelwriter.WriteAttributeString("Number", ChannelNum)
						channelwriter.WriteAttributeString("Color", "Blue")
						channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
						channelwriter.WriteEndElement()
					next
				end if

			else
				'Lets interleave the colors
				channelwriter.WriteStartElement("Channels")
				ChannelNumCount = 0
				if NumberWhite.Text > 0 then
					' In the interleaved layout, only NumberWhite sets the loop count; the other
					' counts only decide whether their colour appears at each white index. For
					' example, White=2, Red=2, Blue=1 and the rest 0 give White1→1, Red1→2,
					' Blue1→3, White2→4, Red2→5, Blue2→6.
					for ChannelNum = 1 to NumberWhite.Text
						ChannelNumCount = ChannelNumCount + 1
						channelwriter.WriteStartElement("Channel")
						channelwriter.WriteAttributeString("Number", ChannelNum)
						channelwriter.WriteAttributeString("Color", "White")
						channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
						channelwriter.WriteEndElement()
						if NumberRed.Text > 0 then
							ChannelNumCount = ChannelNumCount + 1
							channelwriter.WriteStartElement("Channel")
							channelwriter.WriteAttributeString("Number", ChannelNum)
							channelwriter.WriteAttributeString("Color", "Red")
							channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
							channelwriter.WriteEndElement()
						end if
						if NumberGreen.Text > 0 then
							ChannelNumCount = ChannelNumCount + 1
							channelwriter.WriteStartElement("Channel")
							channelwriter.WriteAttributeString("Number", ChannelNum)
							channelwriter.WriteAttributeString("Color", "Green")
							channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
							channelwriter.WriteEndElement()
						end If
						if NumberMulti.Text > 0 then
							ChannelNumCount = ChannelNumCount + 1
							channelwriter.WriteStartElement("Channel")
							channelwriter.WriteAttributeString("Number", ChannelNum)
							channelwriter.WriteAttributeString("Color", "Multi")
							channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
							channelwriter.WriteEndElement()
						end If
						if NumberBlue.Text > 0 then
							ChannelNumCount = ChannelNumCount + 1
							channelwriter.WriteStartElement("Channel")
							channelwriter.WriteAttributeString("Number", ChannelNum)
							channelwriter.WriteAttributeString("Color", "Blue")
							channelwriter.WriteAttributeString("OutputChannel", ChannelNumCount)
							channelwriter.WriteEndElement()
						end if
					next
				end if
			end if

			' Closes the Channels element that each branch opened. The close is shared, so both
			' branches must leave exactly that element open.
			channelwriter.WriteEndElement()
			channelwriter.WriteEndDocument()

			Dim ChannelNum1, ChannelNum2, StepIndex,WipeStepIndex as integer
			
			
			' This comment is written into the pattern file itself, ahead of the root element.
			writer.WriteComment("Comments: Created witih MTGenerateConfig V1.1")
            writer.WriteStartElement("patterns")
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "Whirling Dervish")
			writer.WriteAttributeString("Description", "Chase a wedge clockwise or counter-clockwise. Only 1 wedge is lit at one time")
			' Step k lights only channel k. With NumberWhite at 0 the loop is skipped and the
			' entry is written with no steps, as happens for every unconditional entry.
			for ChannelNum = 1 to NumberWhite.Text
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", ChannelNum)
				WriteDefaultChannel(writer,ChannelNum,1,50,150)				
				writer.WriteEndElement()
			next			
			writer.WriteEndElement()
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "Around and Back")
			writer.WriteAttributeString("Description", "Whirling Dervish and back again")
			for ChannelNum = 1 to NumberWhite.Text
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", ChannelNum)
				WriteDefaultChannel(writer,ChannelNum,1,50,150)					
				writer.WriteEndElement()
			next
			' The return pass stops at N-1, so the last channel is not repeated at the turn. Its
			' step numbers continue after N. With N=4, steps 5, 6 and 7 light channels 3, 2 and 1.
			for ChannelNum = 1 to NumberWhite.Text - 1
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", ChannelNum + NumberWhite.Text)
				WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum,1,50,150)					
				writer.WriteEndElement()
			next
			writer.WriteEndElement()
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "Circle Fill")
            writer.WriteAttributeString("Description", "Start with a single wedge, and fill clockwise, leaving previous wedges ON.")			
			' Step k lights channels 1 through k at once, with a longer hold and zero fade, so
			' earlier wedges stay lit.
			for ChannelNum = 1 to NumberWhite.Text
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", ChannelNum)
				for ChannelNum1 = 1 to ChannelNum
					WriteDefaultChannel(writer,ChannelNum1,1,100,0)	
				next
				writer.WriteEndElement()
			next
			writer.WriteEndElement()
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "PacMan (circle Fill and back again)")
			writer.WriteAttributeString("Description", "Start with a single wedge, and fill clockwise, leaving previous wedges ON, then return.")
			for ChannelNum = 1 to NumberWhite.Text
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", ChannelNum)
				for ChannelNum1 = 1 to ChannelNum
					WriteDefaultChannel(writer,ChannelNum1,1,100,0)	
				next
				writer.WriteEndElement()
			next	
			' The emptying half mirrors the fill. With N=4, step 5 lights channels 1–3, step 6
			' lights 1–2 and step 7 lights 1. It never repeats the full ring.
			for ChannelNum = 1 to NumberWhite.Text - 1
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", ChannelNum + NumberWhite.Text)
				for ChannelNum1 = 1 to NumberWhite.Text-ChannelNum
					WriteDefaultChannel(writer,ChannelNum1,1,100,0)	
				next
				writer.WriteEndElement()
			next			
			writer.WriteEndElement()

			
			' And evaluates both comparisons, so both text boxes must convert. The entry is
			' written only when both counts are positive.
			if NumberWhite.Text > 0 and NumberRed.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - White/Red")
				writer.WriteAttributeString("Description", "Two Color Opposite Spin, requires same # channels each color")
				' Step k lights channel k and its mirror N-k+1, so the two lit channels move in
				' opposite directions. With N=4, step 1 is (1,4) and step 2 is (2,3).
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,1,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,2,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			if NumberWhite.Text > 0 and NumberGreen.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - White/Green")
				writer.WriteAttributeString("Description", "Two Color Opposite Spin, requires same # channels each color")			
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,1,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,3,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			if NumberWhite.Text > 0 and NumberBlue.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - White/Blue")
				writer.WriteAttributeString("Description", "Two Color Opposite Spin, requires same # channels each color")
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,1,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,5,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			if NumberWhite.Text > 0 and NumberMulti.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - White/Multi")
				writer.WriteAttributeString("Description", "Two color opposite spin, requires same # channels each color")
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,1,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,4,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			if NumberRed.Text > 0 and NumberGreen.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - Red/Green")
				writer.WriteAttributeString("Description", "Two Color Opposite Spin, requires same # channels each color")
				' Step count and mirror index come from NumberWhite here too, as in every WaxOn
				' entry, even though the entry is gated on other colours.
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,2,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,3,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			if NumberBlue.Text > 0 and NumberRed.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - Red/Blue")
				writer.WriteAttributeString("Description", "Two Color Opposite Spin, requires same # channels each color")
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,2,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,5,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			if NumberGreen.Text > 0 and NumberBlue.Text > 0 then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "WaxOn WaxOff - Green/Blue")
				writer.WriteAttributeString("Description", "Two Color Opposite Spin, requires same # channels each color")
				for ChannelNum = 1 to NumberWhite.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum)
					WriteDefaultChannel(writer,ChannelNum,3,50,150)	
					WriteDefaultChannel(writer,NumberWhite.Text - ChannelNum + 1,5,50,150)	
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if			
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "Two Blade Prop")
			writer.WriteAttributeString("Description", "Propeller with 2 blades")
			' Assigning the Double from /2 to an Integer rounds half to even. 8 gives 4, 5 gives 2
			' and 7 gives 4.
			ChannelNum = NumberWhite.Text/2
			for ChannelNum1 = 1 to ChannelNum
				' The guard drops pairs whose second channel would pass N. With N=7 and H=4, steps
				' 1–3 light (1,5), (2,6) and (3,7), and the fourth iteration writes nothing.
				if ChannelNum1 + ChannelNum <= NumberWhite.Text then
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum1)
					WriteDefaultChannel(writer,ChannelNum1,1,50,150)					
					WriteDefaultChannel(writer,ChannelNum1 + ChannelNum,1,50,150)
					writer.WriteEndElement()
				end if
			next
			writer.WriteEndElement()
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "Jump!")
			writer.WriteAttributeString("Description", "Bounce around the circle")
			' StepIndex numbers steps separately from the loop counter because each pair becomes
			' two steps. With N=8, steps 1–8 light channels 1, 5, 2, 6, 3, 7, 4, 8.
			StepIndex= 0
			ChannelNum = NumberWhite.Text/2
			for ChannelNum1 = 1 to ChannelNum
				if ChannelNum1 + ChannelNum <= NumberWhite.Text then
					StepIndex = StepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", StepIndex)
					WriteDefaultChannel(writer,ChannelNum1,1,75,35)					
					writer.WriteEndElement()
					StepIndex = StepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", StepIndex)
					WriteDefaultChannel(writer,ChannelNum1 + ChannelNum,1,75,35)
					writer.WriteEndElement()
				end if
			next
			writer.WriteEndElement()
			
			writer.WriteStartElement("entry")
			writer.WriteAttributeString("Name", "Two Color Clock")
			writer.WriteAttributeString("Description", "Tip: multiply your BPM by 2,4,OR 8 for a cool effect with this one")
			' Each white channel gets one step that also lights channel 1 of colour code 2,
			' followed by single steps for channels 2 through NumberRed. With White=4 and Red=3
			' there are 12 steps. The white hold and fade scale with N: N=4 gives 200 and 600.
			StepIndex = 0
			for ChannelNum = 1 to NumberWhite.Text
				StepIndex = StepIndex + 1
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", StepIndex)
				WriteDefaultChannel(writer,ChannelNum,1,NumberWhite.Text * 50,NumberWhite.Text * 150)
				WriteDefaultChannel(writer,1,2,50,300)					
				writer.WriteEndElement()
				for ChannelNum1 = 2 to NumberRed.Text
					StepIndex = StepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", StepIndex)
					WriteDefaultChannel(writer,ChannelNum1,2,50,300)	
					writer.WriteEndElement()
				next
			next
			writer.WriteEndElement()

				
			' Both sides are strings, so this is text equality. "04" and "4" do not match, and the
			' entry is then skipped.
			If NumberRed.Text = NumberGreen.Text Then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "Yin/Yang-rotate-Red/Green")
				writer.WriteAttributeString("Description", "L00k")
				' H is half the red count, rounded as above. Each step lights H consecutive
				' channels in colour code 2 and the H channels after them in code 3. Both runs
				' start one channel later on each step.
				ChannelNum = NumberRed.Text/2
				for ChannelNum1 = 1 to NumberRed.Text
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum1)
					' Indices past R wrap by subtracting R once. With R=6, H=3 and step 5, code 2
					' lands on 5, 6, 1 and code 3 on 2, 3, 4.
					for ChannelNum2 = ChannelNum1 to ChannelNum + ChannelNum1 - 1
						'first turn on the first half, start with the same index
						if ChannelNum2 <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2,2,100,0)
						else
							'otherwise, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 - NumberRed.Text,2,100,0)
						end if
						'then turn on the second half, starting at the index +1/2
						if ChannelNum2 + ChannelNum <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum,3,100,0)
						else
							'again, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum - NumberRed.Text,3,100,0)
						end if
						
					next
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if	
		   
			If NumberRed.Text = NumberGreen.Text Then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "Ramp up to Yin/Yang-rotate-Red/Green")
				writer.WriteAttributeString("Description", "L00k")
				' Only H steps are written, growing the two halves from channel 1 and from channel
				' H+1. Hold 100 and fade 0 keep each added pair lit.
				ChannelNum = NumberRed.Text/2
				for ChannelNum1 = 1 to ChannelNum
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", ChannelNum1)
					' Starting at 1 keeps ChannelNum2 at or below H, so only the second-half index
					' can wrap. With R=7 and H=4, channel 8 wraps to 1.
					for ChannelNum2 = 1 to ChannelNum1
						'first turn on the first half, start with the same index
						if ChannelNum2 <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2,2,100,0)
						else
							'otherwise, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 - NumberRed.Text,2,100,0)
						end if
						'then turn on the second half, starting at the index +1/2
						if ChannelNum2 + ChannelNum <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum,3,100,0)
						else
							'again, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum - NumberRed.Text,3,100,0)
						end if						
					next
					writer.WriteEndElement()
				next
				writer.WriteEndElement()
			end if
			
			' WipeStepIndex numbers all four phases and the two empty steps of this entry in one
			' sequence. With R=6 and H=3, steps 1–3 fill, 4–5 drain, 6 is empty, 7–9 fill with
			' codes swapped, 10–11 drain and 12 is empty.
			WipeStepIndex = 0
			'now lets add the yin yang wipe
			If NumberRed.Text = NumberGreen.Text Then
				writer.WriteStartElement("entry")
				writer.WriteAttributeString("Name", "Ying on/Yang off-Red/Green")
				writer.WriteAttributeString("Description", "L00k")
				ChannelNum = NumberRed.Text/2
				' Fill phase: step s lights channels 1..s in code 2 and their partners s+H in code
				' 3.
				for ChannelNum1 = 1 to ChannelNum
					WipeStepIndex = WipeStepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", WipeStepIndex)
					for ChannelNum2 = 1 to ChannelNum1
						'first turn on the first half, start with the same index
						if ChannelNum2 <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2,2,100,50)
						else
							'otherwise, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 - NumberRed.Text,2,100,50)
						end if
						'then turn on the second half, starting at the index +1/2
						if ChannelNum2 + ChannelNum <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum,3,100,50)
						else
							'again, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum - NumberRed.Text,3,100,50)
						end if						
					next
					writer.WriteEndElement()
				next
				' Drain phase: starting at 2, step s lights channels s..H and their partners, so
				' the lit run shrinks from its start.
				for ChannelNum1 = 2 to ChannelNum
					WipeStepIndex = WipeStepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", WipeStepIndex)
					for ChannelNum2 = ChannelNum1 to ChannelNum
						'first turn on the first half, start with the same index
						if ChannelNum2 <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2,2,100,50)
						else
							'otherwise, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 - NumberRed.Text,2,100,50)
						end if
						'then turn on the second half, starting at the index +1/2
						if ChannelNum2 + ChannelNum <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum,3,100,50)
						else
							'again, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum - NumberRed.Text,3,100,50)
						end If
					next
					writer.WriteEndElement()
				next
				' A step with no channel elements sits between the two colour halves of the wipe.
				WipeStepIndex = WipeStepIndex + 1
				writer.WriteStartElement("step")
				writer.WriteAttributeString("index", WipeStepIndex)
				writer.WriteEndElement()				
				
				' Same fill as before, with colour codes 3 and 2 swapped between the two halves.
				for ChannelNum1 = 1 to ChannelNum
					WipeStepIndex = WipeStepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", WipeStepIndex)
					for ChannelNum2 = 1 to ChannelNum1
						'first turn on the first half, start with the same index
						if ChannelNum2 <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2,3,100,50)
						else
							'otherwise, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 - NumberRed.Text,3,100,50)
						end if
						'then turn on the second half, starting at the index +1/2
						if ChannelNum2 + ChannelNum <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum,2,100,50)
						else
							'again, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum - NumberRed.Text,2,100,50)
						end if						
					next
					writer.WriteEndElement()
				next
				
				' Same drain as before, with the swapped colour codes.
				for ChannelNum1 = 2 to ChannelNum
					WipeStepIndex = WipeStepIndex + 1
					writer.WriteStartElement("step")
					writer.WriteAttributeString("index", WipeStepIndex)
					for ChannelNum2 = ChannelNum1 to ChannelNum
						'first turn on the first half, start with the same index
						if ChannelNum2 <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2,3,100,50)
						else
							'otherwise, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 - NumberRed.Text,3,100,50)
						end if
						'then turn on the second half, starting at the index +1/2
						if ChannelNum2 + ChannelNum <= NumberRed.Text then
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum,2,100,50)
						else
							'again, roll the numbers around
							WriteDefaultChannel(writer,ChannelNum2 + ChannelNum - NumberRed.Text,2,100,50)
						end If
					next
					writer.WriteEndElement()
				next
				writer.WriteStartElement("step")
				' The closing empty step uses WipeStepIndex + 1 without storing it, because
				' nothing is numbered after it.
				writer.WriteAttributeString("index", WipeStepIndex + 1)
				writer.WriteEndElement()								
				
				writer.WriteEndElement()
			end if	
			
			' Closes the patterns root. WriteEndDocument then closes anything still open.
			writer.WriteEndElement()
			
			writer.WriteEndDocument()
			
			Finally
				' The channel writer is closed here too, even though its document ended earlier,
				' because an exception can skip that point.
				channelwriter.Close()
				writer.Close()
			End Try
			' Reached only when the Try block finishes without an exception.
			MessageBox.Show("All Done!...Ready to go")	
			
		End Sub

	Public Sub New()
		MyBase.New
		InitializeComponent()
	End Sub
End Class
