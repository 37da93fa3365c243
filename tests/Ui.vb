' Drives the two programs' forms as a user does: GO writes the files into this folder and
' MegaTree Maker reads them back from it.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Runs the action while a timer closes every form that is not one of the test's own, as a
    ''' user closes a message box; returns the texts of the boxes closed (Mono's message box
    ''' form keeps its text in the field msgbox_text).
    ''' </summary>
    Public Function Messages(action As Action, ParamArray own() As Form) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub(s, e)
                For Each f As Form In New ArrayList(Application.OpenForms)
                    If Array.IndexOf(own, f) < 0 Then
                        texts.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                        f.Close()
                    End If
                Next
            End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Public Function Field(form As Form, name As String) As Object
        Return form.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Types the five counts into MTGenerateConfig, picks the order and presses GO.</summary>
    Public Function Generate(white As String, red As String, green As String, blue As String, multi As String,
                             Optional interleave As Boolean = False) As List(Of String)
        Using gen As New MTGenerateConfig.MainForm()
            gen.Show()
            Find(Of TextBox)(gen, "NumberWhite").Text = white
            Find(Of TextBox)(gen, "NumberRed").Text = red
            Find(Of TextBox)(gen, "NumberGreen").Text = green
            Find(Of TextBox)(gen, "NumberBlue").Text = blue
            Find(Of TextBox)(gen, "NumberMulti").Text = multi
            Find(Of RadioButton)(gen, If(interleave, "InterleaveColors", "GroupColors")).Checked = True
            Return Messages(Sub() Find(Of Button)(gen, "GO").PerformClick(), gen)
        End Using
    End Function

    ''' <summary>The channel map that GO wrote, as Color, Number and OutputChannel.</summary>
    Public Function Channels() As IEnumerable(Of String)
        Return XDocument.Load(Path.Combine(Folder, "mtchannels.xml")).Root.Elements("Channel").
            Select(Function(c) c.@Color & c.@Number & ">" & c.@OutputChannel)
    End Function

    ''' <summary>Starts MegaTree Maker on the files in this folder.</summary>
    Public Function Maker() As TestVMProject.MainForm
        Dim m As New TestVMProject.MainForm()
        m.Show()
        Return m
    End Function

    ''' <summary>Selects the pattern, presses Copy Pattern to Clipboard and returns the rows.</summary>
    Public Function Copy(m As Form, pattern As String) As String()
        Find(Of ListBox)(m, "PatternSelect").SelectedItem = pattern
        Messages(Sub() Find(Of Button)(m, "button1").PerformClick(), m)
        Return Clipboard.GetText().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Whether the preview pixel at this angle (degrees, clockwise) and radius is white.</summary>
    Public Function Lit(m As Form, angle As Double, Optional radius As Double = 40) As Boolean
        Dim image As Bitmap = Find(Of PictureBox)(m, "pictureBox1").Image
        Dim a As Double = angle * Math.PI / 180
        Return image.GetPixel(71 + radius * Math.Cos(a), 71 + radius * Math.Sin(a)).ToArgb() = Color.White.ToArgb()
    End Function
End Module
