''' <summary>
''' Builds an HTML font sample page from the rows of the main form's list view and saves one image
''' per chosen font next to it. In the grid the user picks which columns to output and their widths,
''' then sets the sample text, colours, point size, file naming and image format, and sees a preview
''' on a bitmap. On Button1, MakeSamples collects the .TTF and .TTC files under folderPath and
''' records a style per family. It then calls MakeSample for the matching list items; MakeSample
''' draws on the shared Graphics _image1, saves PictureBox2's image and stores the file name in
''' SavedFont1 at the item's PictureIndex. The HTML writer then emits a data row and a sample row
''' per list item. fs_A2_Load must create the grid, the bitmap and _image1 and load the settings
''' before Form_Isready lets any drawing happen.
''' </summary>
Public Class fs_A2

    'このブロック内に、ユーザー コードを配置してください。
    Dim _image1 As Graphics
    ''' <summary>
    ''' Holds the bitmap size; it stays empty until fs_A2_Load sets it from PictureBox2, and the
    ''' bitmap created there takes its dimensions from it.
    ''' </summary>
    Dim _size As SizeF
    ''' <summary>
    ''' This stays False until fs_A2_Load has built the bitmap and loaded settings. Until then
    ''' draw_preview does nothing, so control events raised by config_load draw nothing.
    ''' </summary>
    Dim Form_Isready As Boolean = False
    ''' <summary>
    ''' Has one row per list view column in display order: item 0 is the label, item 1 says whether
    ''' the column is output and item 2 is its width in pixels. The header loop and the data loop in
    ''' Button1_Click test the same item 1, so headers and cells line up.
    ''' </summary>
    Dim dttbl As DataTable
    ''' <summary>
    ''' Holds the display order read from the main list view: entry k is the index of the column
    ''' shown at position k. Grid row i reads the list item subitem ColumnOrder2(i); with order
    ''' {2,0,1}, row 0 reads SubItems(2).
    ''' </summary>
    Dim ColumnOrder2() As Integer

    ''' <summary>
    ''' Colours and point size are shared by the preview and by MakeSample; config_load and the
    ''' controls set them, and config_save writes them back.
    ''' </summary>
    Dim _image_forecolor As Color
    Dim _image_backcolor As Color
    Dim _image_fontsize As Single
    ''' <summary>
    ''' Both the image files and the HTML file go into this folder, so the relative IMG paths in the
    ''' page resolve.
    ''' </summary>
    Dim NewDirectory As String

    '処理対象のすべてのTTFファイル.
    Dim TTFfiles As New ArrayList

    ''' <summary>
    ''' Holds the names, with extension, of the images saved in this run. Position k matches the
    ''' PictureIndex of the item whose image it is, because MakeSample adds a name and raises
    ''' SavedFont_count together.
    ''' </summary>
    Dim SavedFont1 As New ArrayList

    '保存されたフォントの個数
    Dim SavedFont_count As Integer

    ''' <summary>
    ''' Keys are the font file name without extension joined directly to the family name, built the
    ''' same way in both passes of MakeSamples so the style recorded in the first pass can be found
    ''' in the second.
    ''' </summary>
    Dim FontUniqueName As New ArrayList
    ''' <summary>
    ''' This list runs parallel to FontUniqueName: item k is the style chosen for key k. Both are
    ''' cleared and filled together in MakeSamples.
    ''' </summary>
    Dim FUN_style As New ArrayList

    ''' <summary>
    ''' This is the root folder passed to MakeSamples for the font file search.
    ''' </summary>
    Public folderPath As String
    ''' <summary>
    ''' Items are cast to MainModule.MyListViewItem for their SubItems, PictureIndex and FPIndex, so
    ''' every item must be of that type.
    ''' </summary>
    Public listview As System.Windows.Forms.ListView

#Region "Ｆｓｂ_クリック"
    ''' <summary>
    ''' Runs the whole export: choose a folder, render the samples, write the HTML, offer to open
    ''' it, then save settings and close the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The same name is used for the written file and for the path handed to explorer at the
        ' end.
        Const OutputFileName As String = "FONTSAMPLE-A.html"

        'リストが空の場合、何もしない.
        If (Me.listview.Items.Count < 1) Then Exit Sub

        Dim browser As New MainModule.BrowseFolder

        '出力先の選択(Ｆolder選択ダイアログの表示)
        'すでに存在する場合は"overwrite"として処理
        Dim p_newdir As String = browser.BrowseDialog("フォントサンプルの保存先フォルダーを選択して下さい。" & ControlChars.CrLf & "既存のフォルダーを指定した場合、フォントサンプルは上書きされます。", Nothing)

        ' Repaints the form after the folder dialog closes and before the long run begins.
        Me.Refresh()

        'キャンセルされた場合、何もしない.
        If p_newdir = "" Then Exit Sub
        ' MakeSample saves images into NewDirectory, so it must be set before MakeSamples runs.
        NewDirectory = p_newdir

        ' out_text is reused later: it holds the text of each cell and the text of the error
        ' messages.
        Dim out_text As String = p_newdir
        Dim is_error As Boolean = False
        ' Starts as Nothing so that Finally closes the writer only if it was created.
        Dim objWriter As System.IO.StreamWriter = Nothing

        ' Any exception shows a coded message and sets is_error, which skips the completion
        ' dialog; config_save and Close still run afterwards.
        Try
            '存在しないフォルダーを作成(すでに存在する場合は何もしない)
            IO.Directory.CreateDirectory(NewDirectory)

            'フォントサンプルの作成の準備(フオントファミリーの一覧をListboxへ登録する)
            Label11.Text = "処理の準備中"
            ProgressBar1.Visible = True

            ' This must finish before any HTML is written, since it fills SavedFont1 and sets each
            ' item's PictureIndex, which the sample rows read.
            MakeSamples(Me.folderPath)

            '外観配置ヘッダー
            Dim i As Integer
            Dim row As DataRow

            'HTMLドキュメントの出力
            Dim checkedCount As Integer = 0
            ' The sample row below uses the count of checked rows as colspan so the image spans all
            ' output columns; for example, 4 checked rows give colspan="4".
            For i = 0 To dttbl.Rows.Count - 1
                row = dttbl.Rows.Item(i)
                If CBool(row.Item(1)) Then checkedCount += 1
            Next
            ' CreateText replaces an existing file of the same name and writes UTF-8, which
            ' matches the charset declared in the META line.
            objWriter = System.IO.File.CreateText(NewDirectory & "\" & OutputFileName)
            objWriter.WriteLine("<HTML>")
            objWriter.WriteLine("<HEAD>")
            objWriter.WriteLine("<META name=""GENERATOR"" content=""Example Works / World Font Collector"">")
            objWriter.WriteLine("<META http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">")
            objWriter.WriteLine("<TITLE>Font sample by World Font Collector</TITLE>")
            objWriter.WriteLine("</HEAD>")
            objWriter.WriteLine("<BODY >")
            objWriter.Write("<P><FONT color=""#000000"" size=""+2""><FONT color=""#000000"" size=""+2"">")
            ' The TextBox2 text goes unchanged into the page as its large heading line.
            objWriter.Write(Me.TextBox2.Text)
            objWriter.WriteLine("</FONT></FONT><BR><BR>")
            objWriter.WriteLine("<FONT size=""2"">")
            objWriter.WriteLine("<TABLE cellspacing=""0"" cellpadding=""0"" border=""1""> <TBODY>")

            'ヘッダー書き込み.
            objWriter.WriteLine("<TR bgcolor=""#f9e6aa"">")
            For i = 0 To dttbl.Rows.Count - 1
                row = dttbl.Rows.Item(i)

                If CBool(row.Item(1)) Then
                    objWriter.Write("<TD valign=""middle"" align=""center"" height=""27"" width=""")
                    ' This is the column width in pixels, taken from the ListView column width in
                    ' fs_A2_Load and editable in the grid.
                    objWriter.Write(row.Item(2))
                    objWriter.Write(""">" & "<P>")
                    ' The header cell shows the label from item 0 of the grid row.
                    objWriter.WriteLine(CStr(row.Item(0)) & "</P></TD>")
                End If
            Next
            objWriter.WriteLine("</TR>")

            '外観配置データー
            Dim lvt As MainModule.MyListViewItem
            Dim li As Integer

            ' Each list item produces two table rows: one cell per checked column, then one
            ' full-width row holding its sample image or a reason for not having one.
            For li = 0 To Me.listview.Items.Count - 1
                lvt = CType(Me.listview.Items.Item(li), MainModule.MyListViewItem)
                objWriter.WriteLine("<TR>")

                For i = 0 To dttbl.Rows.Count - 1
                    row = dttbl.Rows.Item(i)

                    If CBool(row.Item(1)) Then
                        ' For example, grid row 1 with ColumnOrder2 {2,0,1} writes SubItems(0) of
                        ' this item.
                        out_text = lvt.SubItems(ColumnOrder2(i)).Text
                        objWriter.Write("<TD>")
                        objWriter.Write(out_text)
                        objWriter.WriteLine("</TD>")
                    End If
                Next
                objWriter.WriteLine("</TR>")

                'フォントサンプル.
                objWriter.WriteLine("<TR>")
                objWriter.WriteLine("<TD colspan=""" & CStr(checkedCount) & """ height=""40"">")

                Dim pictureIndex As Integer = lvt.PictureIndex
                ' PictureIndex is assigned only when MakeSample saved an image. A negative value
                ' means this font has no sample.
                If pictureIndex > -1 Then
                    ' The name carries no folder, so the IMG src is relative to the HTML file that
                    ' sits in the same folder.
                    Dim s As String = CStr(Me.SavedFont1.Item(pictureIndex))
                    ' An index may exist while the file does not, so the file is checked before it
                    ' is referenced; otherwise a text message takes its place.
                    If System.IO.File.Exists(Me.NewDirectory & "\" & s) = True Then
                        '画像ファイル名のみ抽出し、htmlにも同じ画像ファイル名を記述.
                        objWriter.Write("<IMG src=""")
                        objWriter.Write(s)
                        objWriter.WriteLine(""">")
                    Else
                        'フォントにフォントファミリー名が定義されてないため、サンプル画像が作成できません.
                        Dim temp_name As String = System.IO.Path.GetFileNameWithoutExtension(s)
                        ' The result of checkNull on the image base name decides which of the two
                        ' messages is written.
                        If checkNull(temp_name, PictureBox1) = True Then
                            objWriter.Write("フォントが有効でないか、フォントファミリー名が空白のため、サンプル画像を作成できません。")
                        Else
                            objWriter.Write("フォントが有効でないため、サンプル画像の作成に失敗しました。")
                        End If
                    End If
                Else
                    'フォントにフォントファミリー名が定義されてないため、サンプル画像が作成できません.
                    If checkNull(out_text, PictureBox1) = True Then
                        objWriter.Write("フォントが有効でないか、フォントファミリー名が空白のため、サンプル画像を作成できません。")
                    Else
                        objWriter.Write("フォントが有効でないため、サンプル画像の作成に失敗しました。")
                    End If
                End If


                objWriter.WriteLine("</TD>")
                objWriter.WriteLine("</TR>")
            Next


            objWriter.WriteLine("</TBODY></TABLE>")
            objWriter.WriteLine("<P align=""right""><FONT size=""2""></FONT>Processed by World Font Collector /  Copyright (c) 2005  by  <A href=""http://www.fontsample.example"" target=""_self"">fontsample.example</A><BR></P>")
            objWriter.WriteLine("</P></BODY></HTML>")
            ' Closing here flushes the file on success; the Finally block handles the error paths.
            objWriter.Close()

        Catch ex As System.ArgumentException
            out_text = "エラーコード　1012" & ControlChars.CrLf & "フォントファミリー名の書き込みで異常が発生しました。"
            MessageBox.Show(out_text, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
            is_error = True
        Catch ex As Exception
            out_text = "エラーコード　1010" & ControlChars.CrLf & "ＨＴＭＬファイルを作成できません。" & ControlChars.CrLf
            MessageBox.Show(out_text, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
            is_error = True
        Finally
            If objWriter IsNot Nothing Then objWriter.Close()
        End Try

        ' Reached only when no exception was caught; it resets the progress display and offers to
        ' open the result.
        If is_error = False Then
            'クリア
            Label11.Text = ""
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False

            '処理が終了した後、MessageBox.Showで保存先のフォルダーのパスを表示し、
            '完了ボタンをクリックした後にそこまでエクスプローラーを開く.
            Dim new_win As MsgBoxResult = MsgBox("フォルダー:" & NewDirectory & "にフォントサンプルを出力しました。" & vbCrLf + _
                "フォントサンプルを表示しますか？", MsgBoxStyle.OkCancel, "処理完了")

            If new_win = MsgBoxResult.Ok Then
                Dim open_path As String = NewDirectory
                ' A trailing separator is added so that joining the folder and file name gives a
                ' valid path, e.g. "D:\out" becomes "D:\out\FONTSAMPLE-A.html".
                If open_path.EndsWith("\") = False Then
                    open_path &= "\"
                End If
                ' The path is wrapped in quotes so that folder names containing spaces reach
                ' explorer as one argument.
                Shell("explorer.exe """ & open_path & OutputFileName & """", AppWinStyle.NormalFocus)
            End If
        End If

        '設定ファイルの保存.
        config_save()

        ' The form closes and the shared Graphics is released whether or not the run succeeded.
        Me.Close()
        _image1.Dispose()
    End Sub

    ''' <summary>
    ''' Works in two passes. The first adds every font file to one shared PrivateFontCollection and,
    ''' through a separate collection per file, records a style per family and file. The second
    ''' walks the families of the shared collection, finds the picked-up FontProperty rows of that
    ''' family, and renders a sample for each list item whose FPIndex equals that row's index.
    ''' </summary>
    Private Sub MakeSamples(ByVal fontfolder As String)

        Dim tempstr As String
        Dim FontStyle As System.Drawing.FontStyle

        'エラーデータのフォント名を抽出保存する.
        Dim errorFiles As New ArrayList

        ' Collects the fonts of all the files, so the second pass sees the families of every file
        ' that loaded.
        Dim myFont As New System.Drawing.Text.PrivateFontCollection

        Me.TTFfiles.Clear()
        ' Both searches append to the same list, so TTF files are processed first and TTC files
        ' after them.
        GetAllFiles(fontfolder, "*.TTF", Me.TTFfiles)
        GetAllFiles(fontfolder, "*.TTC", Me.TTFfiles)

        '保存すべき画像ファイルのリスト.
        Me.SavedFont1.Clear()

        '保存されたフォントの数をゼロクリア.
        Me.SavedFont_count = 0

        ' Cleared together because the two lists are read in parallel by index.
        Me.FontUniqueName.Clear()
        Me.FUN_style.Clear()

        'プログレスバーの設定.
        Me.ProgressBar1.Minimum = 0
        ' With no font file the bar keeps a maximum of 0, and the run reports that no font was valid.
        Me.ProgressBar1.Maximum = Math.Max(Me.TTFfiles.Count - 1, 0)
        Me.Label11.Text = "事前処理中..."
        Me.Label11.Refresh()

        'このループではフォントファミリーの登録と同時にデサインお評価も兼ねる.
        Dim i As Integer
        Dim j As Integer
        Dim rowp As MainModule.FontPP

        'フォントの事前評価
        For i = 0 To Me.TTFfiles.Count - 1
            Try
                myFont.AddFontFile(CStr(Me.TTFfiles.Item(i)))
                ' A collection made only for this file is used so that the families found belong
                ' to this file alone and can be keyed by its name.
                Dim temp_pc As New System.Drawing.Text.PrivateFontCollection
                temp_pc.AddFontFile(CStr(Me.TTFfiles.Item(i)))
                Dim temp_families As FontFamily() = temp_pc.Families
                If temp_families.Length > 0 Then
                    For j = 0 To temp_families.Length - 1
                        ' The first style the family supports wins, in the order Regular,
                        ' Strikeout, Underline, Italic, Bold; if none is reported, Regular is
                        ' kept.
                        FontStyle = System.Drawing.FontStyle.Regular

                        If temp_families(j).IsStyleAvailable(System.Drawing.FontStyle.Regular) = True Then
                            FontStyle = System.Drawing.FontStyle.Regular
                        ElseIf temp_families(j).IsStyleAvailable(System.Drawing.FontStyle.Strikeout) = True Then
                            FontStyle = System.Drawing.FontStyle.Strikeout
                        ElseIf temp_families(j).IsStyleAvailable(System.Drawing.FontStyle.Underline) = True Then
                            FontStyle = System.Drawing.FontStyle.Underline
                        ElseIf temp_families(j).IsStyleAvailable(System.Drawing.FontStyle.Italic) = True Then
                            FontStyle = System.Drawing.FontStyle.Italic
                        ElseIf temp_families(j).IsStyleAvailable(System.Drawing.FontStyle.Bold) = True Then
                            FontStyle = System.Drawing.FontStyle.Bold
                        End If

                        tempstr = CStr(Me.TTFfiles.Item(i))
                        Me.FontUniqueName.Add(System.IO.Path.GetFileNameWithoutExtension(tempstr) & temp_families(j).Name)
                        Me.FUN_style.Add(FontStyle)
                    Next
                    ' Both the families and their collection are disposed once their names and
                    ' styles are recorded.
                    For j = 0 To temp_families.Length - 1
                        temp_families(j).Dispose()
                    Next
                End If
                temp_pc.Dispose()

            Catch ex As Exception
                ' A file that fails to load is reported only if its name matches a FontProperty
                ' Fontname, and only once, because of the IndexOf test.
                tempstr = System.IO.Path.GetFileName(CStr(Me.TTFfiles.Item(i)))
                For j = 0 To MainModule.FontProperty.Count - 1
                    rowp = CType(MainModule.FontProperty.Item(j), MainModule.FontPP)
                    If tempstr = rowp.Fontname Then

                        If (errorFiles.IndexOf(tempstr) < 0) Then
                            errorFiles.Add(tempstr)
                        End If
                    End If
                Next
            End Try

            'プログレスバーの設定.
            Me.ProgressBar1.Value = i
            Me.ProgressBar1.Refresh()
        Next

        'エラーがあった場合.
        If (errorFiles.Count > 0) Then
            tempstr = "エラーコード　1003" & ControlChars.CrLf & "フォントに問題があり、使用できません。"
            For i = 0 To errorFiles.Count - 1
                tempstr &= ControlChars.CrLf & CStr(errorFiles.Item(i))
            Next
            MessageBox.Show(tempstr, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Refresh()
        End If

        'フォントのデーター収集

        '有効フォントファミリーの個数.
        Dim FontFamilys() As FontFamily = myFont.Families

        '有効なフォントがない場合.
        If (FontFamilys.Length < 1) Then
            MessageBox.Show("有効なフォントはありませんでした。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Refresh()
        Else

            Me.ProgressBar1.Minimum = 0
            ' The bar is reused for the second pass, with one step per family.
            Me.ProgressBar1.Maximum = FontFamilys.Length - 1

            'ファミリー単位で収集する.
            For i = 0 To FontFamilys.Length - 1

                Dim familyFiles As New ArrayList

                tempstr = FontFamilys(i).Name

                familyFiles.Clear()

                For j = 0 To MainModule.FontProperty_all.Count - 1
                    rowp = CType(MainModule.FontProperty_all.Item(j), MainModule.FontPP)
                    If rowp.Family = tempstr Then
                        familyFiles.Add(rowp.Fontname & "/*/" & CStr(rowp.TTFOrder))
                    End If
                Next

                If familyFiles.Count > 0 Then

                    For j = 0 To MainModule.FontProperty.Count - 1
                        rowp = CType(MainModule.FontProperty.Item(j), MainModule.FontPP)

                        '表示項目として採用された場合.
                        If rowp.IsPickup Then

                            ' The same key format as above is used, so only rows whose file and
                            ' order carry this family match.
                            If (familyFiles.IndexOf(rowp.Fontname & "/*/" & CStr(rowp.TTFOrder)) > -1) Then

                                If checkNull(rowp.Family, PictureBox1) = True Then
                                    'フォントにフォントファミリー名が定義されてないため、サンプル画像が作成できません.
                                    Label11.Text = "(フォントファミリー名なし) を処理中"

                                Else
                                    Label11.Text = rowp.Family & "を処理中"
                                End If
                                Me.Label11.Refresh()

                                ' Builds the key exactly as in the first pass; when it is found,
                                ' the style recorded for that file and family is used.
                                Dim p_FontUniqueName As String = System.IO.Path.GetFileNameWithoutExtension(rowp.Fontname)
                                p_FontUniqueName &= tempstr
                                Dim styleIndex As Integer = Me.FontUniqueName.IndexOf(p_FontUniqueName)
                                If styleIndex > -1 Then
                                    FontStyle = CType(Me.FUN_style.Item(styleIndex), System.Drawing.FontStyle)
                                End If

                                ' j indexes MainModule.FontProperty, so a list item gets a sample
                                ' only when its FPIndex points at this same row.
                                For Each lvt As MainModule.MyListViewItem In Me.listview.Items
                                    If (j = lvt.FPIndex) Then
                                        MakeSample(FontFamilys(i), rowp.Family, lvt, FontStyle)
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If

                'プログレスバーの設定.
                Me.ProgressBar1.Value = i
                Me.ProgressBar1.Refresh()
            Next

            ' The families are disposed before the collection that owns them.
            For i = 0 To FontFamilys.Length - 1
                FontFamilys(i).Dispose()
            Next
        End If

        myFont.Dispose()

        System.GC.Collect()
    End Sub

    ''' <summary>
    ''' Renders one sample onto the shared bitmap and saves it to NewDirectory. Only when both steps
    ''' succeed does it add the file name to SavedFont1 and point item.PictureIndex at it; on
    ''' failure PictureIndex is left unchanged and a coded message is shown.
    ''' </summary>
    Private Sub MakeSample(ByRef ff As FontFamily, ByVal family As String, ByVal item As MainModule.MyListViewItem, ByVal FontStyle As System.Drawing.FontStyle)
        Dim oFormat As System.Drawing.Imaging.ImageFormat = Nothing

        Dim Directory_name As String = Me.NewDirectory & IO.Path.DirectorySeparatorChar
        Dim img_brush As New SolidBrush(Me._image_forecolor)
        ' The font takes the configured point size and the style chosen in MakeSamples.
        Dim img_font As New Font(ff, Me._image_fontsize, FontStyle, GraphicsUnit.Point)

        Dim i As Integer
        Dim strA As String
        Dim s_A As String

        'フォントサンプル名（ファイル名にセットされる)
        Dim sp_name As String

        'フォントサンプルに使用されれ文字列は以下の通り.
        If Me.RadioButton1.Checked Then
            s_A = family
        Else
            s_A = Me.TextBox1.Text
        End If

        'フォントにフォントファミリー名が定義されてない場合、サンプル画像は作成しない.
        If (checkNull(s_A, PictureBox1) = False) Then

            'フォントサンプル名は以下の通り.
            If Me.RadioButton3.Checked Then
                'フォント名にする.
                sp_name = ff.Name

                '名前の重複をチェックし、もし重複していれば末尾に番号をつける.
                '(重複チェック)
                For i = 0 To Me.SavedFont1.Count - 1
                    strA = CStr(Me.SavedFont1.Item(i))
                    strA = System.IO.Path.GetFileNameWithoutExtension(strA)
                    If strA = sp_name Then
                        sp_name &= (Me.SavedFont_count + 1).ToString
                        Exit For
                    End If
                Next
            Else
                'serial no
                sp_name = "SAMP" & (Me.SavedFont_count + 1).ToString("D4")
            End If

            '以下
            'フォントの有効性はサンプルの作成段階まで解らないため.
            'カウントアップは必要によった場合のみ.
            Dim is_error As Boolean = False
            Try
                ' _image1 draws into the bitmap that is PictureBox2.Image, so clearing and drawing
                ' here changes the image saved below.
                Me._image1.Clear(Me._image_backcolor)

                Me._image1.DrawString(s_A, img_font, img_brush, New PointF(0, 0))

            Catch ex As Exception
                MessageBox.Show("エラーコード　1009" & ControlChars.CrLf & "フォントサンプル画像ファイルを作成できません。" & ControlChars.CrLf & _
                            "Font family: " & ff.Name, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Me.Refresh()
                is_error = True
            End Try

            If is_error = False Then
                Me.PictureBox2.Refresh()

                'ファイル名の連結と保存形式の設定.
                Dim selected_item As Object = Me.ListBox1.SelectedItem
                If selected_item Is Me.ListBox1.Items(0) Then
                    sp_name &= ".BMP"
                    oFormat = System.Drawing.Imaging.ImageFormat.Bmp
                ElseIf selected_item Is Me.ListBox1.Items(1) Then
                    sp_name &= ".JPG"
                    oFormat = System.Drawing.Imaging.ImageFormat.Jpeg
                ElseIf selected_item Is Me.ListBox1.Items(2) Then
                    sp_name &= ".GIF"
                    oFormat = System.Drawing.Imaging.ImageFormat.Gif
                End If

                'ファイルの保存.
                Try
                    Me.PictureBox2.Image.Save(Directory_name & sp_name, oFormat)
                Catch ex As Exception
                    MessageBox.Show("エラーコード　1009" & ControlChars.CrLf & "フォントサンプル画像ファイルを作成できません。" & ControlChars.CrLf & _
                                "Font family: " & ff.Name, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Me.Refresh()
                    is_error = True
                End Try
            End If

            If is_error = False Then
                ' The new name's position in SavedFont1 equals the current count, e.g. the first
                ' successful save gives PictureIndex 0 and raises the count to 1.
                Me.SavedFont1.Add(sp_name)
                item.PictureIndex = Me.SavedFont_count
                Me.SavedFont_count += 1
            End If
        End If

        img_font.Dispose()
        img_brush.Dispose()
        System.GC.Collect()
    End Sub

#End Region

#Region "描画"

    '「フォントプレビュー」の描画を行う.
    Private Sub draw_preview()
        If (Me.Form_Isready = False) Then
            Exit Sub
        End If

        Dim s As String
        Dim tempstr As String

        tempstr = Me.TextBox1.Text
        ' Setting Text raises TextChanged, which calls this method again; the second call sees 100
        ' characters, so nothing more is cut.
        If tempstr.Length > 100 Then
            Me.TextBox1.Text = tempstr.Substring(0, 100)
        End If

        If Me.RadioButton1.Checked Then
            ' In family-name mode the preview cannot know a family yet, so a fixed label is drawn
            ' in its place.
            s = "【フォント名】"
        Else
            s = Me.TextBox1.Text
            ' Keeps keyboard focus in the text box while the user edits the sample text.
            Me.TextBox1.Select()
        End If

        Call drawImage1(s)
    End Sub

    ''' <summary>
    ''' Draws the preview text on the shared bitmap in one fixed named font at the configured size
    ''' and colours, then repaints the picture box.
    ''' </summary>
    Private Sub drawImage1(ByVal s As String)
        Dim img_brush As Brush = New SolidBrush(Me._image_forecolor)
        Dim img_font As Font

        ' _size is set in fs_A2_Load together with _image1. An empty size means the bitmap does
        ' not exist yet.
        If _size.IsEmpty Then
            Exit Sub
        End If

        img_font = New Font("Arial Unicode MS", Me._image_fontsize, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)

        Me._image1.Clear(Me._image_backcolor)
        Me._image1.DrawString(s, img_font, img_brush, New PointF(0, 0))
        img_font.Dispose()
        img_brush.Dispose()

        ' Refresh is needed because the bitmap changed in place without a new Image being
        ' assigned.
        Me.PictureBox2.Refresh()
    End Sub

#End Region

#Region "設定ファイルの読込と書込み"

    '設定ファイルの読込.
    Private Sub config_load()
        Dim i As Integer
        Dim tempstr As String

        Dim rgb As New MainModule.Analize_RGB
        Dim c_temp As Color

        'Forecolor
        tempstr = config0.FSA_Forecolor
        If tempstr <> "" Then
            ' A string that fails to parse gives Black for the foreground; an empty string gives
            ' Black as well.
            c_temp = rgb.ParseRGB(tempstr)
            If rgb.IsError = True Then
                Me._image_forecolor = Color.Black
            Else
                Me._image_forecolor = c_temp
            End If
        Else
            Me._image_forecolor = Color.Black
        End If

        'Backcolor
        tempstr = config0.FSA_Backcolor
        If tempstr <> "" Then
            ' A string that fails to parse gives White, but an empty string gives WhiteSmoke.
            c_temp = rgb.ParseRGB(tempstr)
            If rgb.IsError = True Then
                Me._image_backcolor = Color.White
            Else
                Me._image_backcolor = c_temp
            End If
        Else
            Me._image_backcolor = Color.WhiteSmoke
        End If

        'Point size.
        tempstr = config0.FSA_FontSize
        If tempstr <> "" Then
            ' Val reads the leading number, so "15.7" gives 16 after CInt. Values outside
            ' NumericUpDown2's range fall back to 20.
            i = CInt(Val(tempstr))

            If (i < Me.NumericUpDown2.Minimum) OrElse (i > Me.NumericUpDown2.Maximum) Then
                i = 20
            End If
            _image_fontsize = i
        Else
            _image_fontsize = 20
        End If

        'NumericUpDow2.value
        Me.NumericUpDown2.Value = CInt(Me._image_fontsize)

        tempstr = config0.FSA_Text
        If tempstr <> "" Then
            If tempstr.Length > 100 Then
                tempstr = tempstr.Substring(0, 100)
            End If
            Me.TextBox1.Text = tempstr
        Else
            ' An empty stored text is replaced by a default sample string.
            Me.TextBox1.Text = "www.fontsample.example"
        End If
        Me.TextBox1.SelectAll()

        '使用するテキスト
        tempstr = config0.FSA_StringType
        ' "2" selects family-name text and anything else the user's text, the inverse of the
        ' mapping in config_save.
        Select Case tempstr
            Case "2"
                Me.RadioButton1.Checked = True
            Case Else
                Me.RadioButton2.Checked = True
        End Select

        'ファイル名の設定
        tempstr = config0.FSA_NamingOfFile
        ' "2" selects naming by font name and anything else serial numbering.
        Select Case tempstr
            Case "2"
                Me.RadioButton3.Checked = True
            Case Else
                Me.RadioButton4.Checked = True
        End Select

        '画像ファイルの保存形式
        tempstr = config0.FSA_TypeOfFile
        ' An unknown or empty value falls back to the first item, BMP.
        Select Case tempstr
            Case "JPEG"
                Me.ListBox1.SelectedItem = Me.ListBox1.Items(1)
            Case "GIF"
                Me.ListBox1.SelectedItem = Me.ListBox1.Items(2)
            Case Else
                Me.ListBox1.SelectedItem = Me.ListBox1.Items(0)
        End Select
    End Sub

    '設定ファイルの書込み.
    Private Sub config_save()
        Dim tempstr As String
        Dim objAnalize_RGB As New MainModule.Analize_RGB

        'Forecolor
        tempstr = objAnalize_RGB.FormatRGB(Me._image_forecolor)
        MainModule.config0.FSA_Forecolor = tempstr

        'Backcolor
        tempstr = objAnalize_RGB.FormatRGB(Me._image_backcolor)
        MainModule.config0.FSA_Backcolor = tempstr

        'Pointsize
        MainModule.config0.FSA_FontSize = Me._image_fontsize.ToString()

        'サンプル用のtext
        MainModule.config0.FSA_Text = Me.TextBox1.Text

        '使用するテキスト
        If Me.RadioButton1.Checked Then
            tempstr = "2"
        Else
            tempstr = "1"
        End If
        MainModule.config0.FSA_StringType = tempstr

        'ファイル名の設定
        If Me.RadioButton3.Checked Then
            tempstr = "2"
        Else
            tempstr = "1"
        End If
        MainModule.config0.FSA_NamingOfFile = tempstr

        '画像ファイルの保存形式
        Dim tempstr2 As String = CStr(Me.ListBox1.SelectedItem)
        If tempstr2 = CStr(Me.ListBox1.Items(1)) Then
            tempstr = "JPEG"
        ElseIf tempstr2 = CStr(Me.ListBox1.Items(2)) Then
            tempstr = "GIF"
        Else
            tempstr = "BMP"
        End If
        MainModule.config0.FSA_TypeOfFile = tempstr
    End Sub

#End Region

#Region "データーグリッドの設定"
    ''' <summary>
    ''' Builds the column-choice grid on a DataTable with three columns: a read-only label of at
    ''' most 40 characters, a Boolean output flag and an Int32 width in pixels.
    ''' </summary>
    Private Sub SetUpGrid()
        With Me.DataGrid1

            Dim a_ds As New DataSet("table1")
            Dim c_ds As DataView

            'DataTableの追加
            Dim a_dc As DataColumn
            Me.dttbl = a_ds.Tables.Add("t-1")
            Me.DataGrid1.dt1 = Me.dttbl

            ' MinimumCapacity only reserves room; the table gets its rows in fs_A2_Load.
            Me.dttbl.MinimumCapacity = 100

            'Columns定義 col-1
            a_dc = Me.dttbl.Columns.Add("col-1", GetType(System.String))
            With a_dc
                .ReadOnly = True
                .MaxLength = 40
            End With

            'Columns定義 col-2
            a_dc = Me.dttbl.Columns.Add("col-2", GetType(System.Boolean))
            With a_dc
                .ReadOnly = False
            End With

            'Columns定義 col-3
            a_dc = Me.dttbl.Columns.Add("col-3", GetType(System.Int32))
            With a_dc
                .ReadOnly = False
            End With

            ' The view allows edits but not new rows, so users can change the existing flags and
            ' widths but cannot add columns.
            c_ds = New DataView(Me.dttbl)
            c_ds.AllowEdit = True
            c_ds.AllowNew = False

            'Gridを設定する
            .SetDataBinding(a_ds, "t-1")
            ' DataSource is replaced by the view right after the binding; the style below still
            ' applies because its MappingName matches the table name "t-1".
            .DataSource = c_ds

            ' GridTableStylesを作成する
            Dim ts As New DataGridTableStyle()
            ts.AllowSorting = False
            ts.SelectionBackColor = Color.White
            ts.BackColor = Color.White
            ts.DataGrid = Me.DataGrid1
            ts.GridLineColor = SystemColors.ControlDark
            ts.HeaderForeColor = SystemColors.ControlText
            ts.MappingName = "t-1"
            ts.PreferredRowHeight = 20
            ts.ReadOnly = False 'データを編集できるようにする
            ts.RowHeadersVisible = False '行ヘッダを表示しない
            ts.RowHeaderWidth = 0

            ' DataGridテーブル スタイルの列を作成する
            Dim col0 As New DataGridTextBoxColumn
            Dim col1 As New DataGridBoolColumn
            Dim col2 As New DataGridTextBoxColumn

            col0.Alignment = HorizontalAlignment.Left
            col0.Width = 130
            col0.MappingName = "col-1"
            col0.HeaderText = "      列項目"

            col1.Alignment = HorizontalAlignment.Center
            col1.Width = 90
            col1.MappingName = "col-2"
            col1.HeaderText = " 処理の可否"

            col2.Alignment = HorizontalAlignment.Right
            col2.Width = 115
            col2.MappingName = "col-3"
            col2.HeaderText = "列幅（ピクセル）"

            '列スタイルを追加する
            ts.GridColumnStyles.Add(col0)
            ts.GridColumnStyles.Add(col1)
            ts.GridColumnStyles.Add(col2)

            '表示スタイルを追加する
            Me.DataGrid1.TableStyles.Add(ts)
        End With
    End Sub
#End Region

#Region "フォームイベント"


    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Reads the main list view's column order, fills the grid with one row per column in display
    ''' order, creates the preview bitmap and its Graphics, loads settings and only then marks the
    ''' form ready.
    ''' </summary>
    Private Sub fs_A2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Const LVM_GETCOLUMNORDERARRAY As Integer = &H103B

        Dim i As Integer
        Dim lv As System.Windows.Forms.ListView = MAIN_FORM.ListView1
        Dim columnCount As Integer = lv.Columns.Count
        ' The array needs one slot per column for the list view to fill with the display order.
        Dim intNewColumnOrder(columnCount - 1) As Integer
        Dim ocm As ColumnHeader
        Dim tempstr As String
        Dim a_list As New ArrayList

        Dim a_strc As MainModule.listview_struct1

        Dim row As DataRow

        '先に以下のルーチンより列順（表示順）を設定する
        If MainModule.SendMessage(lv.Handle, LVM_GETCOLUMNORDERARRAY, columnCount, intNewColumnOrder) = 0 Then
            '列順を取得できない場合は既定の順序とする.
            For i = 0 To UBound(intNewColumnOrder)
                intNewColumnOrder(i) = i
            Next
        End If

        Me.ColumnOrder2 = intNewColumnOrder

        Call SetUpGrid()

        For i = 0 To MAIN_FORM.ListView1.Columns.Count - 1
            ocm = MAIN_FORM.ListView1.Columns.Item(i)
            tempstr = ocm.Text
            a_strc = MainModule.query_ListviewColumnIndexName1(tempstr)
            ocm.Text = tempstr

            'インデックス構造体を設定.
            a_strc.index = Array.IndexOf(intNewColumnOrder, i)

            a_strc.width = MAIN_FORM.ListView1.Columns.Item(i).Width

            'リストへ追加.
            a_list.Add(a_strc)
        Next

        'インデックス順に並べなおす.
        a_list.Sort()

        For i = 0 To a_list.Count - 1

            a_strc = CType(a_list.Item(i), MainModule.listview_struct1)

            row = dttbl.NewRow()

            '表示順序に記録されているインデックスデータを元に
            'インデックスに対応するプロパティ配列の名称をセットする
            tempstr = a_strc.LavelName
            row(0) = tempstr

            ' File name, file size, family, language information and version start checked; every
            ' other column starts unchecked.
            Select Case tempstr
                Case FPPC_ファイル名, FPPC_ファイルサイズ
                    row(1) = True

                Case FPPC_Family
                    row(1) = True

                Case FPPC_言語情報
                    row(1) = True

                Case FPPC_Version
                    row(1) = True

                Case Else
                    row(1) = False

            End Select

            row(2) = a_strc.width

            dttbl.Rows.Add(row)
        Next

        'データーグリッドの第一列を選択(Status Manuへ表示)
        Me.DataGrid1.CurrentCell = New DataGridCell(0, 2)
        Me.DataGrid1.CurrentCell = New DataGridCell

        ' The bitmap matches PictureBox2's size and is shared by the preview and by every saved
        ' sample.
        Me._size = New SizeF(Me.PictureBox2.Width, Me.PictureBox2.Height)
        Me.PictureBox2.Image = New Bitmap(CInt(Me._size.Width), CInt(Me._size.Height))
        Me._image1 = Graphics.FromImage(Me.PictureBox2.Image)

        'Label11
        Me.Label11.Text = ""

        '設定の読込
        Call config_load()

        ' Set only after the bitmap and settings exist, so this draw_preview call and all later
        ' ones can draw.
        Form_Isready = True
        Call draw_preview()
    End Sub

    'Radiobutton1イベント
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Call draw_preview()
    End Sub

    'Radiobutton2イベント
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Call draw_preview()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Any text change, including the truncation in draw_preview and the load in config_load,
        ' switches the form to using the typed text.
        Me.RadioButton2.Checked = True
        Call draw_preview()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ret As DialogResult = Me.ColorDialog1.ShowDialog()
        If ret = DialogResult.OK Then
            Me._image_forecolor = Me.ColorDialog1.Color
            ' The picture box colour changes too, beside the colour used on the bitmap.
            Me.PictureBox2.ForeColor = Me._image_forecolor
            Call draw_preview()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim ret As DialogResult = Me.ColorDialog1.ShowDialog()
        If ret = DialogResult.OK Then
            Me._image_backcolor = Me.ColorDialog1.Color
            Me.PictureBox2.BackColor = Me._image_backcolor
            Call draw_preview()
        End If
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        ' The decimal control value is converted to an integer point size.
        Me._image_fontsize = CType(Me.NumericUpDown2.Value, Int32)
        Call draw_preview()
    End Sub

    ''' <summary>
    ''' Redraws whenever the form regains focus.
    ''' </summary>
    Private Sub fs_A2_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call draw_preview()
    End Sub

    ''' <summary>
    ''' Writes the chosen format straight into config0 at once, so it is kept even when the form
    ''' closes through Button2.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        Dim strResult As String

        Select Case CStr(Me.ListBox1.SelectedItem)

            Case CStr(Me.ListBox1.Items(1))
                strResult = "JPEG"

            Case CStr(Me.ListBox1.Items(2))
                strResult = "GIF"

            Case Else
                strResult = "BMP"

        End Select

        MainModule.config0.FSA_TypeOfFile = strResult
    End Sub
    ''' <summary>
    ''' Closes without config_save, so only the image format already written by ListBox1 is kept
    ''' from this session.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Me._image1.Dispose()
    End Sub

#End Region

End Class
