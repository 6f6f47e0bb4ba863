''' <summary>
''' Jobs 6 and 7: the font sample pages, opened from the main window's menu.
''' </summary>
Public Class SampleTests

    ''' <summary>
    ''' Collects the src values of IMG tags in document order; only the exact form &lt;IMG
    ''' src="..."&gt; with double quotes matches, so a lowercase or single-quoted tag is not
    ''' counted.
    ''' </summary>
    Private Shared Function ImagesOf(ByVal html As String) As String()
        Return Text.RegularExpressions.Regex.Matches(html, "<IMG src=""([^""]+)""").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub SampleAWritesItsTableAndImagesIntoTheChosenFolder()
        Dim f As mainform = NewMainForm()
        f.ScanFolder(FontFolder())
        Dim out As String = NewFolder()
        ' The dialog handler picks the first entry of ListBox1 and confirms. The folder answer
        ' points output at the fresh folder `out`, and a final OK button press follows.
        Answer(Sub(dlg)
                   CType(dlg, fs_A2).ListBox1.SelectedIndex = 0
                   Press(dlg, "ＯＫ")
               End Sub, ChooseFolder(out), PressButton("OK"))
        f.MenuItem8.PerformClick()

        Dim html As String = File.ReadAllText(Path.Combine(out, "FONTSAMPLE-A.html"))
        Assert.Contains("<P>フォントファイル名</P></TD>", html)
        Assert.Contains("<P>Version</P></TD>", html)
        Assert.DoesNotContain("<P>TTF Version</P></TD>", html)
        Assert.Contains("<TD>joined.ttc</TD>", html)
        ' The tag list is searched with the regex in ImagesOf, so the expected image count assumes
        ' the page writes its tags in that exact form.
        Dim images() As String = ImagesOf(html)
        Assert.Equal(8, images.Length)
        For Each name As String In images
            Assert.Matches("^SAMP\d{4}\.BMP$", name)
            Assert.True(File.Exists(Path.Combine(out, name)), name)
        Next
        ' Picking entry 0 is stored as BMP, which matches the .BMP names checked above.
        Assert.Equal("BMP", config0.FSA_TypeOfFile)
        f.Close()
    End Sub

    <Fact>
    Public Sub SampleAFormatChoiceLeavesSampleBsAlone()
        Dim f As mainform = NewMainForm()
        config0.FSB_TypeOfFile = "JPEG"
        ' Entry 2 is picked and the dialog is then cancelled. The assertions show that GIF is
        ' still stored for sample A, while sample B's JPEG setting stays untouched.
        Answer(Sub(dlg)
                   CType(dlg, fs_A2).ListBox1.SelectedIndex = 2
                   Press(dlg, "キャンセル")
               End Sub)
        f.MenuItem8.PerformClick()
        Assert.Equal("GIF", config0.FSA_TypeOfFile)
        Assert.Equal("JPEG", config0.FSB_TypeOfFile)
        f.Close()
    End Sub

    <Fact>
    Public Sub SampleBImagesFollowTheResolutionShownAtOk()
        Dim f As mainform = NewMainForm()
        f.ScanFolder(FontFolder())
        ' The stored resolution is low; the form is switched to high before OK.
        config0.FSB_resolution = 1
        ' Each call writes into its own new folder, so the images of the two runs never mix.
        ' Passing True checks RadioButton3 and False checks RadioButton4, overriding the stored
        ' resolution of 1.
        Dim run = Function(high As Boolean) As String
                      Dim out As String = NewFolder()
                      Answer(Sub(dlg)
                                 Dim b As FontSampleB = CType(dlg, FontSampleB)
                                 b.ListBox1.SelectedIndex = 1
                                 b.RadioButton3.Checked = high
                                 b.RadioButton4.Checked = Not high
                                 b.TextBox1.Text = "Font: ^[FontName]"
                                 Press(dlg, "ＯＫ")
                             End Sub, ChooseFolder(out), PressButton("Cancel"))
                      f.MenuItem9.PerformClick()
                      Return out
                  End Function

        Dim dir As String = run(True)
        Dim images() As String = ImagesOf(File.ReadAllText(Path.Combine(dir, "FONTSAMPLE-B.html")))
        ' After the run, every list item must carry a non-negative PictureIndex.
        For Each item As MyListViewItem In f.ListView1.Items
            Assert.True(item.PictureIndex >= 0, item.Text)
        Next
        ' Entry 1 gives JPEG files named after the font with a .JPG extension.
        Assert.Contains("DejaVu Sans Mono.JPG", images)
        For Each name As String In images
            Using img As Image = Image.FromFile(Path.Combine(dir, name))
                Assert.Equal(1300, img.Width)
                Assert.Equal(Drawing.Imaging.ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
            End Using
        Next
        ' RadioButton3 is stored as 0 and yields images 1300 pixels wide.
        Assert.Equal(0, config0.FSB_resolution)
        Assert.Equal("Font: ^[FontName]", config0.FSB_Text)

        dir = run(False)
        For Each name As String In ImagesOf(File.ReadAllText(Path.Combine(dir, "FONTSAMPLE-B.html")))
            Using img As Image = Image.FromFile(Path.Combine(dir, name))
                Assert.Equal(648, img.Width)
            End Using
        Next
        ' RadioButton4 is stored as 1 and yields images 648 pixels wide.
        Assert.Equal(1, config0.FSB_resolution)
        f.Close()
    End Sub
End Class
