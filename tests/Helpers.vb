<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What Main does before it shows the main window, with the settings file in a folder of the
''' tests' own, and the font files the tests scan.
''' </summary>
Friend Module Start
    Private started As Boolean

    Public Function NewMainForm() As mainform
        If Not started Then
            GetType(mainform).Assembly.GetType("WorldFontCollector.MainModule").GetMethod("init_tables", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
            init_columns()
            started = True
        End If
        Dim dir As String = NewFolder()
        ThisApplicationName = Path.Combine(dir, "WorldFontCollector")
        File.WriteAllText(ThisApplicationName & ".exe.config", "<?xml version=""1.0"" encoding=""utf-8""?><configuration><appSettings></appSettings></configuration>")
        config0 = New config
        config0.xml_load()
        Dim f As New mainform
        MAIN_FORM = f
        f.Show()
        Return f
    End Function

    Public Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "wfc-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>
    ''' Two DejaVu fonts, a .ttc joined from two others, and a file that is not a font.
    ''' </summary>
    Public Function FontFolder() As String
        Const dejavu As String = "/usr/share/fonts/truetype/dejavu/"
        Dim dir As String = NewFolder()
        File.Copy(dejavu & "DejaVuSans.ttf", Path.Combine(dir, "DejaVuSans.ttf"))
        File.Copy(dejavu & "DejaVuSerif-Bold.ttf", Path.Combine(dir, "DejaVuSerif-Bold.ttf"))
        JoinTtc(Path.Combine(dir, "joined.ttc"), dejavu & "DejaVuSansMono.ttf", dejavu & "DejaVuSerif.ttf")
        File.WriteAllText(Path.Combine(dir, "broken.ttf"), "not a font")
        Return dir
    End Function

    ''' <summary>
    ''' A TrueType collection: "ttcf", version 1.0, the font count and offsets, then each font with
    ''' its table offsets moved by where it now starts.
    ''' </summary>
    Public Sub JoinTtc(ByVal dest As String, ByVal ParamArray fonts() As String)
        Dim w As New BinaryWriter(File.Create(dest))
        Dim pos As Integer = 12 + 4 * fonts.Length
        w.Write(Text.Encoding.ASCII.GetBytes("ttcf"))
        WriteBE(w, &H10000, 4)
        WriteBE(w, fonts.Length, 4)
        Dim blobs As New ArrayList
        For Each f As String In fonts
            Dim b() As Byte = File.ReadAllBytes(f)
            For t As Integer = 0 To b(4) * 256 + b(5) - 1
                Dim at As Integer = 12 + 16 * t + 8
                Dim o As Integer = ((b(at) * 256 + b(at + 1)) * 256 + b(at + 2)) * 256 + b(at + 3) + pos
                b(at) = CByte(o >> 24) : b(at + 1) = CByte((o >> 16) And 255) : b(at + 2) = CByte((o >> 8) And 255) : b(at + 3) = CByte(o And 255)
            Next
            WriteBE(w, pos, 4)
            blobs.Add(b)
            pos += b.Length
        Next
        For Each b As Byte() In blobs
            w.Write(b)
        Next
        w.Close()
    End Sub

    ''' <summary>
    ''' An sfnt holding only a name table, with name IDs 1 and 4 for platform 1, encoding 1,
    ''' language 11 (Macintosh Japanese) in the given bytes.
    ''' </summary>
    Public Sub NameOnlyFont(ByVal dest As String, ByVal bytes() As Byte)
        Dim w As New BinaryWriter(File.Create(dest))
        WriteBE(w, &H10000, 4) : WriteBE(w, 1, 2) : WriteBE(w, 0, 6)
        w.Write(Text.Encoding.ASCII.GetBytes("name")) : WriteBE(w, 0, 4) : WriteBE(w, 28, 4) : WriteBE(w, 6 + 24 + bytes.Length, 4)
        WriteBE(w, 0, 2) : WriteBE(w, 2, 2) : WriteBE(w, 30, 2)
        For Each id As Integer In New Integer() {1, 4}
            WriteBE(w, 1, 2) : WriteBE(w, 1, 2) : WriteBE(w, 11, 2) : WriteBE(w, id, 2) : WriteBE(w, bytes.Length, 2) : WriteBE(w, 0, 2)
        Next
        w.Write(bytes)
        w.Close()
    End Sub

    Private Sub WriteBE(ByVal w As BinaryWriter, ByVal v As Long, ByVal size As Integer)
        For i As Integer = size - 1 To 0 Step -1
            w.Write(CByte((v >> (8 * i)) And 255))
        Next
    End Sub

    ''' <summary>
    ''' Answers the modal dialogs the code under test opens, in order: a timer on this thread hands
    ''' each newly opened form to the next answer.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray answers() As Action(Of Form))
        Dim before As New ArrayList(Application.OpenForms)
        Dim timer As New Timer
        Dim n As Integer = 0
        timer.Interval = 200
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Visible AndAlso Not before.Contains(f) Then
                                           before.Add(f)
                                           n += 1
                                           If n = answers.Length Then timer.Stop()
                                           ' Run from the message loop, so the timer goes on ticking in a
                                           ' dialog that this answer opens.
                                           Dim answer As Action(Of Form) = answers(n - 1)
                                           Dim dialog As Form = f
                                           f.BeginInvoke(New MethodInvoker(Sub() answer(dialog)))
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' The folder browser's answer: the dialog behind its tree takes the folder, then OK.
    ''' </summary>
    Public Function ChooseFolder(ByVal dir As String) As Action(Of Form)
        Return Sub(f)
                   Dim tree As TreeView = CType(Find(f, Function(c) TypeOf c Is TreeView), TreeView)
                   CType(tree.GetType().GetField("parentDialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(tree), FolderBrowserDialog).SelectedPath = dir
                   Press(f, "OK")
               End Sub
    End Function

    Public Function PressButton(ByVal text As String) As Action(Of Form)
        Return Sub(f) Press(f, text)
    End Function

    Public Sub Press(ByVal f As Form, ByVal text As String)
        CType(Find(f, Function(c) TypeOf c Is Button AndAlso c.Text = text), Button).PerformClick()
    End Sub

    Private Function Find(ByVal parent As Control, ByVal match As Func(Of Control, Boolean)) As Control
        For Each c As Control In parent.Controls
            If match(c) Then Return c
            Dim inner As Control = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Module
