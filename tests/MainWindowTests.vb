''' <summary>
''' Jobs 1 to 5: the start's loading, the scan, the sort, the locale filter, the CSV file and the
''' settings kept between runs.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartLoadsTheTablesAndTheSettings()
        Dim f As mainform = NewMainForm()
        ' These lookups check that init_tables, which NewMainForm runs once per test run, filled
        ' the code-to-name lists that CodeSearch searches.
        Assert.Equal("Japanese - Japan", MSLangList(CodeSearch(MSLangList, 1041)).name)
        Assert.Equal("Japanese", MSLangList(CodeSearch(MSLangList, 17)).name)
        Assert.Equal("Japanese", MACSpcList(CodeSearch(MACSpcList, 1)).name)
        Assert.Equal("Japanese", MACLangList(CodeSearch(MACLangList, 11)).name)
        Assert.Contains("932: Japanese (Shift-JIS)", EncodeNum)
        ' mainform_Load adds columns 0 To ListviewColumnsCount inclusive, hence one more than the
        ' count.
        Assert.Equal(ListviewColumnsCount + 1, f.ListView1.Columns.Count)
        Assert.Equal(FPPC_Family, f.ListView1.Columns(2).Text)

        ' The value goes into the empty settings file NewMainForm wrote, so only xml_load can
        ' bring it into config0; FSB_resolution, never saved there, reads as 0 through Val.
        xml_config_save("MSLangFilter", "1041")
        config0.xml_load()
        Assert.Equal("1041", config0.MSLangFilter)
        Assert.Equal(0, config0.FSB_resolution)
        f.Close()
    End Sub

    <Fact>
    Public Sub SettingsSavedAreReadAtTheNextLoad()
        ' NewMainForm points ThisApplicationName at a new folder, so these saves start from an
        ' empty appSettings.
        NewMainForm().Close()
        ' The first save appends each key, the second updates it in place.
        config0.MacLangFilter = "0"
        config0.FSB_resolution = 1
        config0.save()
        config0.MacLangFilter = "11,0"
        config0.FSA_TypeOfFile = "GIF"
        config0.save()

        ' A new config loading the file proves the values come from disk and not from config0;
        ' FSB_Text was saved as "" and reads back as "".
        Dim again As New config
        again.xml_load()
        Assert.Equal("11,0", again.MacLangFilter)
        Assert.Equal("GIF", again.FSA_TypeOfFile)
        Assert.Equal(1, again.FSB_resolution)
        Assert.Equal("", again.FSB_Text)
        ' Splitting on the key attribute gives two pieces only when MacLangFilter appears exactly
        ' once in the file.
        Assert.Equal(2, File.ReadAllText(ThisApplicationName & ".exe.config").Split(New String() {"key=""MacLangFilter"""}, StringSplitOptions.None).Length)
    End Sub

    <Fact>
    Public Sub ScanListsOneRowPerNameTableGroup()
        Dim f As mainform = NewMainForm()
        Dim dir As String = FontFolder()
        f.ScanFolder(dir)

        ' Each DejaVu font has a Macintosh English and a Windows US English group; the broken
        ' file adds nothing.
        Assert.Equal(8, FontProperty_all.Count)
        ' Both language filters start empty, so all 8 groups reach the list.
        Assert.Equal(8, f.ListView1.Items.Count)
        Dim fp As FontPP = CType(FontProperty_all(0), FontPP)
        Assert.Equal("DejaVuSans.ttf", fp.Fontname)
        Assert.Equal(CInt(New FileInfo(Path.Combine(dir, "DejaVuSans.ttf")).Length), fp.Filesize)
        ' The version is the first two values ReadFont reads at the font's offset, joined with a
        ' dot.
        Assert.Equal("1.0", fp.FontVersion)
        Assert.Equal("DejaVu Sans", fp.Family)
        Assert.Equal("Mac/Roman", fp.PlatformDescription)
        Assert.Equal("English", fp.LanguageDescription)
        ' Within a font, rows follow the order in which each group first appears in its name
        ' table, here Macintosh before Windows.
        fp = CType(FontProperty_all(1), FontPP)
        Assert.Equal("MS/Unicode BMP only", fp.PlatformDescription)
        Assert.Equal("English - United States", fp.LanguageDescription)
        Assert.Equal("Book", fp.SubFamily)

        Dim ttc As New ArrayList
        For Each row As FontPP In FontProperty_all
            If row.Fontname = "joined.ttc" Then ttc.Add(row.TTFOrder & " " & row.Family & " " & row.Platform)
        Next
        ' TTFOrder is each font's position in the collection's offset table, so the two fonts of
        ' joined.ttc get 0 and 1.
        Assert.Equal(New String() {"0 DejaVu Sans Mono 1", "0 DejaVu Sans Mono 3", "1 DejaVu Serif 1", "1 DejaVu Serif 3"}, ttc.ToArray(GetType(String)))

        For i As Integer = 0 To f.ListView1.Items.Count - 1
            Dim item As MyListViewItem = CType(f.ListView1.Items(i), MyListViewItem)
            ' ApplyFilter gives each item its position in FontProperty as FPIndex, and FillCells
            ' fills column 2 from Family.
            Assert.Equal(i, item.FPIndex)
            Assert.Equal(CType(FontProperty(i), FontPP).Family, item.SubItems(2).Text)
        Next
        ' The four rows of the two .ttf files come before the collection's rows here.
        Assert.Equal("joined.ttc", f.ListView1.Items(4).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub HeaderClickSortsAndTheNextClickReverses()
        Dim f As mainform = NewMainForm()
        f.ScanFolder(FontFolder())
        ' OnColumnClick is protected, so it is invoked by reflection to raise ColumnClick as a
        ' header click would, running ListView1_ColumnClick.
        Dim click = Sub(column As Integer) GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ListView1, New Object() {New ColumnClickEventArgs(column)})
        Dim column1 = Function() String.Join("|", f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))

        ' File size is numeric: "759,720" sorts above "356,668" only when read as a number.
        click(1)
        Assert.Equal("356,668|356,668|723,820|723,820|723,820|723,820|759,720|759,720", column1())
        ' The second click on the same column flips ListviewSortOrder1 for it, reversing the
        ' order.
        click(1)
        Assert.Equal("759,720|759,720|723,820|723,820|723,820|723,820|356,668|356,668", column1())
        click(2)
        Assert.Equal("DejaVu Sans", f.ListView1.Items(0).SubItems(2).Text)
        Assert.Equal("DejaVu Serif", f.ListView1.Items(7).SubItems(2).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub LocaleFilterKeepsTheCheckedLanguages()
        Dim f As mainform = NewMainForm()
        Dim dir As String = FontFolder()
        ' IPA Gothic adds four groups to the eight DejaVu ones, giving 12 rows.
        File.Copy("/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf", Path.Combine(dir, "ipag.ttf"))
        f.ScanFolder(dir)
        Assert.Equal(12, f.ListView1.Items.Count)

        ' キャンセル changes nothing.
        Answer(Sub(dlg)
                   ' Cancel leaves Form2.result non-zero, so ApplyFilter does not run and config0
                   ' keeps its empty filters.
                   Press(dlg, "日本語のみ選択")
                   Press(dlg, "キャンセル")
               End Sub)
        f.MenuItem7.PerformClick()
        Assert.Equal(12, f.ListView1.Items.Count)
        Assert.Equal("", config0.MSLangFilter)

        Answer(Sub(dlg)
                   ' Every button with this caption is clicked, not just the first one Press would
                   ' find; afterwards both the Windows and the Macintosh filters hold Japanese
                   ' IDs.
                   For Each b As Button In dlg.Controls.OfType(Of Button).Where(Function(c) c.Text = "日本語のみ選択")
                       b.PerformClick()
                   Next
                   Press(dlg, "ＯＫ")
               End Sub)
        f.MenuItem7.PerformClick()
        ' ApplyFilter compares id.ToString with each comma-separated piece, so "17,1041" passes a
        ' 1041 row, and 17 matches no row of these fonts.
        Assert.Equal("17,1041", config0.MSLangFilter)
        Assert.Equal("11", config0.MacLangFilter)
        Dim rows As New ArrayList
        For Each item As MyListViewItem In f.ListView1.Items
            Dim fp As FontPP = CType(FontProperty(item.FPIndex), FontPP)
            rows.Add(fp.Platform & "/" & fp.LanguageID)
        Next
        ' Every DejaVu group has a non-Japanese language, so only the two Japanese groups of IPA
        ' Gothic pass.
        Assert.Equal(New String() {"1/11", "3/1041"}, rows.ToArray(GetType(String)))

        ' Only the Windows filter set: Macintosh rows all pass.
        config0.MacLangFilter = ""
        f.ApplyFilter()
        ' The seven rows are every Macintosh row plus the one Windows 1041 row, so six of the
        ' twelve rows are Macintosh.
        Assert.Equal(7, f.ListView1.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub CsvFollowsTheChosenSeparatorQuoteAndHeader()
        Dim f As mainform = NewMainForm()
        f.ScanFolder(FontFolder())
        ' The copyright texts hold line breaks, so a record is a line that starts with the first field.
        Dim csv = Function(choose As Action(Of makecsv)) As String()
                      Dim dlg As New makecsv
                      dlg.Show()
                      choose(dlg)
                      dlg.Button1.PerformClick()
                      Dim file As String = Path.Combine(NewFolder(), "list.csv")
                      f.WriteCsv(file, dlg)
                      ' The UTF-8 writer puts a byte order mark before the first line, so it is
                      ' trimmed before the first line is matched.
                      Return IO.File.ReadAllLines(file).Select(Function(l) l.TrimStart(ChrW(&HFEFF))).Where(Function(l) Text.RegularExpressions.Regex.IsMatch(l, "^[""'](DejaVu|joined|フォントファイル名)")).ToArray()
                  End Function

        Dim lines() As String = csv(Sub(d) d.RB12.Checked = True)
        ' The header line plus one line per row: 1 + 8.
        Assert.Equal(9, lines.Length)
        Assert.StartsWith("""フォントファイル名""" & ControlChars.Tab & """ファイルサイズ""" & ControlChars.Tab & """Family""", lines(0))
        Assert.StartsWith("""DejaVuSans.ttf""" & ControlChars.Tab & """759,720""" & ControlChars.Tab & """DejaVu Sans""", lines(1))
        ' WriteCsv writes one header per column, so the tab count of the header matches the column
        ' count.
        Assert.Equal(ListviewColumnsCount + 1, lines(0).Split(ControlChars.Tab).Length)

        lines = csv(Sub(d)
                        d.RB13.Checked = True
                        d.RB22.Checked = True
                        d.CheckBox1.Checked = False
                    End Sub)
        ' With CheckBox1 unchecked no header is written, leaving just the 8 rows.
        Assert.Equal(8, lines.Length)
        Assert.StartsWith("'DejaVuSans.ttf';'759,720';'DejaVu Sans';", lines(0))

        lines = csv(Sub(d)
                        d.RB14.Checked = True
                        d.RB32.Checked = True
                    End Sub)
        Assert.StartsWith("""DejaVuSans.ttf"" ""759,720"" ""DejaVu Sans""", lines(1))

        ' A quote inside a field is doubled.
        CType(FontProperty(0), FontPP).Family = "Say ""Hi"""
        ' WriteCsv reads the cell texts and not the FontPP, so the cells must be refilled before
        ' the new Family appears in the file.
        f.FillCells(CType(f.ListView1.Items(0), MyListViewItem))
        lines = csv(Sub(d) d.RB11.Checked = True)
        ' Each quote is doubled and the field wrapped: Say "Hi" becomes "Say ""Hi""".
        Assert.StartsWith("""DejaVuSans.ttf"",""759,720"",""Say """"Hi"""""",", lines(1))
        f.Close()
    End Sub
End Class
