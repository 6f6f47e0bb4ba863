''' <summary>
''' Job 8: the selected row's name strings read again in another encoding.
''' </summary>
Public Class EncodingTests

    <Fact>
    Public Sub ChosenCodePageRereadsTheSelectedRow()
        Dim f As mainform = NewMainForm()
        Dim dir As String = NewFolder()
        ' Both name records carry these code page 932 bytes under Macintosh platform 1, so the
        ' scan reads them with Encoding.Default, and the test expects that reading not to give the
        ' Japanese text.
        NameOnlyFont(Path.Combine(dir, "sjis.ttf"), Text.Encoding.GetEncoding(932).GetBytes("ゴシック"))
        f.ScanFolder(dir)
        Dim item As ListViewItem = f.ListView1.Items(0)
        Assert.Equal("Mac/Japanese", item.SubItems(4).Text)
        Assert.NotEqual("ゴシック", item.SubItems(2).Text)
        item.Selected = True

        Dim shown As String = ""
        Dim choose = Function(button As String) As Action(Of Form)
                         Return Sub(dlg)
                                    Dim c As ChangeEncoding = CType(dlg, ChangeEncoding)
                                    ' Selecting the entry raises SelectedIndexChanged, which
                                    ' decodes each string of the row's key with code page 932 and
                                    ' lists it as "NameID: text" before the button is pressed.
                                    c.ComboBox1.SelectedItem = "932: Japanese (Shift-JIS)"
                                    shown = String.Join("|", c.ListBox1.Items.Cast(Of String))
                                    Press(dlg, button)
                                End Sub
                     End Function

        ' キャンセル leaves the row as the scan read it.
        Answer(choose("キャンセル"))
        f.MenuItem10.PerformClick()
        Assert.Equal("1: ゴシック|4: ゴシック", shown)
        ' Cancel still leaves s_Custom written back into FPstring, but common and the list cells
        ' keep the scan's reading.
        Assert.NotEqual("ゴシック", item.SubItems(2).Text)

        Answer(choose("ＯＫ"))
        f.MenuItem10.PerformClick()
        ' OK stores the decoding in common and on the FontPP, and the OK result makes
        ' MenuItem10_Click refill the cells.
        Assert.Equal("ゴシック", item.SubItems(2).Text)
        Assert.Equal("ゴシック", item.SubItems(12).Text)
        Assert.Equal("ゴシック", CType(FPstring(0), FontPP_EncodedStr).common)
        f.Close()
    End Sub
End Class
