Imports System.IO

''' <summary>
''' Main window: lists one row per name-table group of the fonts found in a folder, and opens the
''' filter, CSV, font sample and encoding dialogs from its menu.
''' </summary>
Public Class mainform

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' The folder of the last scan; the font sample forms get it as their folderPath.
    ''' </summary>
    Public folderPath As String

    Private Sub mainform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The column table is built by init_columns after this form is made, so the columns are
        ' added here rather than in InitializeComponent.
        For i As Integer = 0 To ListviewColumnsCount
            ListView1.Columns.Add(ListviewColumnIndexName1(i).LavelName, ListviewColumnIndexName1(i).width, ListviewColumnIndexName1(i).HorizontalAlignment)
        Next
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim s As String = New BrowseFolder().BrowseDialog("フォントを検索するフォルダーを選択して下さい。", Me)
        If s = "" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ScanFolder(s)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Me.Close()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim dlg As New makecsv
        Dim sfd As New SaveFileDialog
        sfd.Filter = "CSVファイル (*.csv)|*.csv"
        If dlg.ShowDialog(Me) = DialogResult.OK AndAlso sfd.ShowDialog(Me) = DialogResult.OK Then
            WriteCsv(sfd.FileName, dlg)
        End If
        sfd.Dispose()
        dlg.Dispose()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim dlg As New Form2
        dlg.ShowDialog(Me)
        If dlg.result = 0 Then ApplyFilter()
        dlg.Dispose()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim dlg As New fs_A2
        dlg.folderPath = folderPath
        dlg.listview = ListView1
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim dlg As New FontSampleB
        dlg.folderPath = folderPath
        dlg.listview = ListView1
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        If ListView1.SelectedItems.Count < 1 Then Exit Sub
        Dim item As MyListViewItem = CType(ListView1.SelectedItems(0), MyListViewItem)
        FORM_ChangeEncoding = New ChangeEncoding
        FORM_ChangeEncoding.fp = CType(FontProperty(item.FPIndex), FontPP)
        FORM_ChangeEncoding.key = StringKey(FORM_ChangeEncoding.fp)
        If FORM_ChangeEncoding.ShowDialog(Me) = DialogResult.OK Then FillCells(item)
        FORM_ChangeEncoding.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the list as makecsv chose: the headers first when isOutputTables, then each item in
    ''' the order shown, its cells in column index order, each between the quotes.
    ''' </summary>
    Friend Sub WriteCsv(ByVal path As String, ByVal dlg As makecsv)
        Dim sep As String = New String() {",", ControlChars.Tab, ";", " "}(dlg.separator)
        Dim q As String = New String() {"""", "'"}(dlg.kuohao)
        Dim rows As New ArrayList
        Dim texts As ArrayList
        If dlg.isOutputTables Then
            texts = New ArrayList
            For Each col As ColumnHeader In ListView1.Columns
                texts.Add(col.Text)
            Next
            rows.Add(texts)
        End If
        For Each item As ListViewItem In ListView1.Items
            texts = New ArrayList
            For Each cell As ListViewItem.ListViewSubItem In item.SubItems
                texts.Add(cell.Text)
            Next
            rows.Add(texts)
        Next

        Dim w As New StreamWriter(path, False, If(dlg.encoding = 0, System.Text.Encoding.Default, System.Text.Encoding.UTF8))
        For Each texts In rows
            Dim fields(texts.Count - 1) As String
            For i As Integer = 0 To texts.Count - 1
                fields(i) = q & CStr(texts(i)).Replace(q, q & q) & q
            Next
            w.WriteLine(String.Join(sep, fields))
        Next
        w.Close()
    End Sub

#Region " フォントの読込 "

    ''' <summary>
    ''' Reads every font of the folder and of its immediate subfolders into FontProperty_all and
    ''' FPstring, then filters the rows into the list.
    ''' </summary>
    Public Sub ScanFolder(ByVal folder As String)
        Dim files As New ArrayList
        BuildFileinfoArray2(New DirectoryInfo(folder), files)
        FontProperty_all.Clear()
        FPstring.Clear()
        For Each f As FileInfo In files
            Dim rows As New ArrayList
            Dim strs As New ArrayList
            Try
                ReadFontFile(f, rows, strs)
            Catch ex As Exception
                ' A file that is not a readable font adds no row.
                Continue For
            End Try
            FontProperty_all.AddRange(rows)
            FPstring.AddRange(strs)
        Next
        folderPath = folder
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' A .ttc starts with "ttcf", a version and a table of offsets to its fonts; a .ttf is one
    ''' font at offset 0.
    ''' </summary>
    Private Sub ReadFontFile(ByVal f As FileInfo, ByVal rows As ArrayList, ByVal strs As ArrayList)
        Dim r As New BinaryReader(New FileStream(f.FullName, FileMode.Open, FileAccess.Read))
        Try
            Dim offsets As New ArrayList
            If ReadWWbyte(r) = &H74746366 Then
                ReadWWbyte(r)
                Dim n As Long = ReadWWbyte(r)
                For i As Long = 1 To n
                    offsets.Add(ReadWWbyte(r))
                Next
            Else
                offsets.Add(0L)
            End If
            For i As Integer = 0 To offsets.Count - 1
                ReadFont(r, CLng(offsets(i)), i, f, rows, strs)
            Next
        Finally
            r.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one FontPP per distinct (platform, encoding, language) of the font's name table, in the
    ''' order first met, and one FontPP_EncodedStr per name record.
    ''' </summary>
    Private Sub ReadFont(ByVal r As BinaryReader, ByVal offset As Long, ByVal order As Integer, ByVal f As FileInfo, ByVal rows As ArrayList, ByVal strs As ArrayList)
        r.BaseStream.Seek(offset, SeekOrigin.Begin)
        Dim version As String = ReadWbyte(r) & "." & ReadWbyte(r)
        Dim numTables As Long = ReadWbyte(r)
        r.BaseStream.Seek(6, SeekOrigin.Current)
        Dim nameOffset As Long = -1
        For i As Long = 1 To numTables
            Dim tag As String = System.Text.Encoding.ASCII.GetString(r.ReadBytes(4))
            ReadWWbyte(r)
            Dim o As Long = ReadWWbyte(r)
            ReadWWbyte(r)
            If tag = "name" Then nameOffset = o
        Next
        If nameOffset < 0 Then Throw New InvalidDataException(f.Name)

        r.BaseStream.Seek(nameOffset + 2, SeekOrigin.Begin)
        Dim count As Long = ReadWbyte(r)
        Dim storage As Long = nameOffset + ReadWbyte(r)
        Dim groups As New Hashtable
        For i As Long = 0 To count - 1
            r.BaseStream.Seek(nameOffset + 6 + i * 12, SeekOrigin.Begin)
            Dim fp As New FontPP
            fp.Platform = CInt(ReadWbyte(r))
            fp.Encoding = CInt(ReadWbyte(r))
            fp.LanguageID = CInt(ReadWbyte(r))
            Dim es As New FontPP_EncodedStr
            es.NameID = CInt(ReadWbyte(r))
            Dim length As Long = ReadWbyte(r)
            r.BaseStream.Seek(storage + ReadWbyte(r), SeekOrigin.Begin)
            es.bc = r.ReadBytes(CInt(length))

            fp.Fontname = f.Name
            fp.Filesize = CInt(f.Length)
            fp.TTFOrder = order
            fp.FontVersion = version
            es.key = StringKey(fp)
            If groups.ContainsKey(es.key) Then
                fp = CType(groups(es.key), FontPP)
            Else
                fp.set_PlatformDescription()
                fp.set_LanguageDescription()
                groups.Add(es.key, fp)
                rows.Add(fp)
            End If

            es.s_UTF7 = System.Text.Encoding.UTF7.GetString(es.bc)
            es.s_UTF8 = System.Text.Encoding.UTF8.GetString(es.bc)
            es.s_UTFBig = System.Text.Encoding.BigEndianUnicode.GetString(es.bc)
            es.s_UTFLittle = System.Text.Encoding.Unicode.GetString(es.bc)
            es.s_ANSI = System.Text.Encoding.Default.GetString(es.bc)
            es.s_ASCII = System.Text.Encoding.ASCII.GetString(es.bc)
            ' Strings of platforms 0 and 3 are UTF-16 big-endian; the others are read in the
            ' system's ANSI code page.
            If fp.Platform = 0 OrElse fp.Platform = 3 Then
                es.standard = es.s_UTFBig
            Else
                es.standard = es.s_ANSI
            End If
            es.common = es.standard
            fp.SetPropertyName(es.NameID, es.common)
            strs.Add(es)
        Next
    End Sub

    ''' <summary>
    ''' Names the row a name string belongs to: file, TTC position, platform, encoding, language.
    ''' </summary>
    Friend Shared Function StringKey(ByVal fp As FontPP) As String
        Return fp.Fontname & "/" & fp.TTFOrder & "/" & fp.Platform & "/" & fp.Encoding & "/" & fp.LanguageID
    End Function

#End Region

#Region " 一覧の表示 "

    ''' <summary>
    ''' Rebuilds FontProperty from FontProperty_all with config0's locale filters and refills the
    ''' list. A platform 3 row passes when its language is in MSLangFilter, a platform 1 row when it
    ''' is in MacLangFilter; an empty filter passes all rows of its platform, and rows of other
    ''' platforms always pass.
    ''' </summary>
    Public Sub ApplyFilter()
        FontProperty.Clear()
        For Each fp As FontPP In FontProperty_all
            If fp.Platform = 3 AndAlso Not LanguagePasses(config0.MSLangFilter, fp.LanguageID) Then Continue For
            If fp.Platform = 1 AndAlso Not LanguagePasses(config0.MacLangFilter, fp.LanguageID) Then Continue For
            FontProperty.Add(fp)
        Next

        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For i As Integer = 0 To FontProperty.Count - 1
            Dim item As New MyListViewItem
            item.FPIndex = i
            FillCells(item)
            ListView1.Items.Add(item)
        Next
        ListView1.EndUpdate()
    End Sub

    Private Function LanguagePasses(ByVal filter As String, ByVal id As Integer) As Boolean
        Return filter = "" OrElse Array.IndexOf(filter.Split(","c), id.ToString) >= 0
    End Function

    ''' <summary>
    ''' Each cell is the row's FontPP.query_name1 of its column header.
    ''' </summary>
    Friend Sub FillCells(ByVal item As MyListViewItem)
        Dim fp As FontPP = CType(FontProperty(item.FPIndex), FontPP)
        For c As Integer = 0 To ListView1.Columns.Count - 1
            Dim s As String = fp.query_name1(ListView1.Columns(c).Text)
            If c < item.SubItems.Count Then
                item.SubItems(c).Text = s
            Else
                item.SubItems.Add(s)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A header click sorts by that column; the next click on it reverses the order.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ListviewSortOrder1(e.Column) = Not ListviewSortOrder1(e.Column)
        ListView1.ListViewItemSorter = New Compare_Basical(ListView1, e.Column, ListviewSortOrder1(e.Column))
        ListView1.Sort()
    End Sub

#End Region

End Class
