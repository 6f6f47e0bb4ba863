' Builds a set of font sample images and an HTML page that shows them. A preview in PictureBox2
' redraws whenever the text, colours, size or height change, with each placeholder token replaced
' by a fixed label. config_load fills these settings from config0 on load, and config_save writes
' them back. On OK the chosen folder is created and MakeSamples loads every TTF and TTC file under
' folderPath; for each picked-up font bound to an item of listview, MakeSample renders the text
' with that font's family name into the shared bitmaps and saves one image file. SavedFont1
' collects the saved file names in order, and the HTML page lists them in that order.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Imports System.IO
Imports System.XML

Public Class FontSampleB

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化の後で InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Drawing surface on PictureBox2's bitmap, used for both the preview and the normal-resolution
    ''' sample; it is recreated with the bitmap when the height changes.
    ''' </summary>
    Private _image1 As Graphics
    ''' <summary>
    ''' Drawing surface on PictureBox3's bitmap, where samples are drawn at twice the font size for
    ''' the high resolution.
    ''' </summary>
    Private _image2 As Graphics

    Private _size As SizeF 'スクリーンイメージの大きさ

    ''' <summary>
    ''' Token in TextBox1 that ReplaceFontName swaps for a name; its length of 11 characters is what
    ''' ReplaceFontName and Button2_Click use to step past it.
    ''' </summary>
    Private Const ControlStr_fontname As String = "^[FontName]"
    Private _image_forecolor As Color
    Private _image_backcolor As Color
    ''' <summary>
    ''' Font size in points and preview height in pixels; both mirror the NumericUpDown controls and
    ''' are written to config0 by config_save.
    ''' </summary>
    Private _image_fontsize As Single
    Private _image_heightsize As Int32

    ''' <summary>
    ''' False until FontSampleB_Load has finished, so change events raised while the settings load
    ''' do not draw the preview.
    ''' </summary>
    Private Form_Isready As Boolean
    Private NewDirectory As String
    ''' <summary>
    ''' Full paths of the font files found under folderPath, refilled at the start of each
    ''' MakeSamples run.
    ''' </summary>
    Private TTFfiles As New ArrayList
    ''' <summary>
    ''' File names of the saved images in save order; a name's position is the PictureIndex given to
    ''' its list item and also its place in the HTML page.
    ''' </summary>
    Private SavedFont1 As New ArrayList
    ''' <summary>
    ''' Equal to SavedFont1.Count after each change, because MakeSamples resets both and MakeSample
    ''' grows both together.
    ''' </summary>
    Private SavedFont_count As Integer
    ''' <summary>
    ''' Keys made of a font file's base name plus a family name, kept parallel to FUN_style, which
    ''' holds the style chosen for each key.
    ''' </summary>
    Private FontUniqueName As New ArrayList
    Private FUN_style As New ArrayList

    ''' <summary>
    ''' Both must be set by the caller before OK is pressed; MakeSamples reads them.
    ''' </summary>
    Public folderPath As String
    Public listview As ListView

    ''' <summary>
    ''' Runs the whole export: it picks a folder, saves the settings, renders and saves the images,
    ''' writes the HTML page, offers to open it, then disposes the preview Graphics and closes the
    ''' form. If the folder dialog returns an empty string, nothing happens and the form stays open.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim bf As BrowseFolder
        Dim i As Integer
        Dim myresult As MsgBoxResult
        Dim s, strActivePath1, strHTMLfile As String

        strHTMLfile = "FONTSAMPLE-B.html"
        bf = New BrowseFolder
        s = bf.BrowseDialog("フォントサンプルの保存先フォルダーを選択して下さい。" & vbCrLf & "既存のフォルダーを指定した場合、フォントサンプルは上書きされます。", Nothing)
        Me.Refresh()
        If s = "" Then
        Else
            NewDirectory = s
            ' Rendering reads config0.FSB_resolution, so the options shown are saved first.
            Call config_save()
            Dim outfile As StreamWriter = Nothing
            Try
                'フォルダを作る()
                System.IO.Directory.CreateDirectory(NewDirectory)

                Label11.Text = "処理の準備中"
                ProgressBar1.Visible = True
                ' Fills SavedFont1, and the page written next lists exactly those files.
                MakeSamples(folderPath)

                outfile = File.CreateText(NewDirectory & "\" & strHTMLfile)

                outfile.WriteLine("<HTML>")
                outfile.WriteLine("<HEAD>")
                outfile.WriteLine("<META name=""GENERATOR"" content=""Example Vendor / World Font Collector"">")
                outfile.WriteLine("<META http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">")
                outfile.WriteLine("<TITLE>Font sample by World Font Collector</TITLE>")
                outfile.WriteLine("</HEAD>")
                outfile.WriteLine("<BODY bgcolor=""#dae2f8"">")
                outfile.Write("<P><FONT color=""#000000"" size=""+2""><FONT color=""#000000"" size=""+2"">")
                outfile.Write(Me.TextBox2.Text)
                outfile.WriteLine("</FONT></FONT><BR><BR>")
                outfile.Write("<FONT size=""1"">")
                ' Writes one IMG tag per saved file, each 648 pixels wide and as tall as the
                ' preview box, whichever resolution the file was saved at.
                For i = 0 To SavedFont1.Count - 1
                    outfile.Write("<IMG src=""")
                    outfile.Write(SavedFont1.Item(i))
                    outfile.Write(""" width=""648"" height=""")
                    outfile.Write(Me.PictureBox2.Height.ToString("D"))
                    outfile.WriteLine(""" border=""0""><BR><BR>")
                Next
                outfile.Write("</FONT>")
                outfile.WriteLine("<P align=""right""><FONT size=""1""></FONT>Processed by World Font Collector /  Copyright (c) 2005  by  <A href=""http://www.vendor.example"" target=""_self"">vendor.example</A><BR></P>")

                outfile.WriteLine("</P></BODY></HTML>")
                outfile.Close()

            Catch ex As System.Exception
                Label11.Text = ""
                ProgressBar1.Visible = False
                MessageBox.Show("エラーコード　1010" & vbCrLf & "ＨＴＭＬファイルを作成できません。", "エラー発生1", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Refresh()
                GoTo BUTTON4_END
            Finally
                If outfile IsNot Nothing Then outfile.Close()
            End Try
            myresult = MsgBox("フォルダー:" & NewDirectory & "にフォントサンプルを出力しました。" & vbCrLf & "フォントサンプルを表示しますか？", MsgBoxStyle.OkCancel, "処理完了")
            If myresult = vbOK Then
                strActivePath1 = NewDirectory
                ' Example: "C:\out" becomes "C:\out\", so the page path is
                ' "C:\out\FONTSAMPLE-B.html". A path already ending in a backslash is used
                ' unchanged.
                If strActivePath1.EndsWith("\") = False Then
                    strActivePath1 = strActivePath1 & "\"
                End If
                Shell("explorer.exe """ & strActivePath1 & strHTMLfile & """", AppWinStyle.NormalFocus)
            End If
' Both the success path and the error path end here, so the form closes once a folder has been
' chosen.
BUTTON4_END:
            ProgressBar1.Visible = False
            _image1.Dispose()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Cancel closes the form and releases the preview Graphics.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
        _image1.Dispose()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        draw_preview()
    End Sub

    ''' <summary>
    ''' Returns TextBox1.Text with every occurrence of the token replaced by fname, copying the text
    ''' between matches piece by piece. Example: for "A^[FontName]B" and fname "X", it appends "A"
    ''' and then "X", moves index to 1 + 11 = 12, finds no further match and appends "B", giving
    ''' "AXB". Text without the token comes back unchanged.
    ''' </summary>
    Public Function ReplaceFontName(ByVal fname As String) As String
        Dim index As Int32 = 0
        Dim i As Int32

        Dim sourceString1 As String = TextBox1.Text
        ' Starts as Nothing; VB string concatenation treats Nothing as an empty string, so the
        ' first += works.
        Dim returnString1 As String

        Do
            'すべてのコントロール文字列を置換する
            i = sourceString1.IndexOf(ControlStr_fontname, index)

            If i < 0 Then
                returnString1 += sourceString1.Substring(index)
                Exit Do
            End If

            '見つかった場合は置換する
            returnString1 += sourceString1.Substring(index, i - index)
            returnString1 += fname

            If index + ControlStr_fontname.Length > sourceString1.Length Then
                Exit Do
            End If

            ' Resumes the search just past the token, so the token just replaced is not found
            ' again.
            index = i + ControlStr_fontname.Length
        Loop
        ReplaceFontName = returnString1
    End Function

    ''' <summary>
    ''' Redraws the preview after a setting changes. It does nothing until loading has finished,
    ''' keeps the text to 255 characters, and shows a fixed label wherever the token stands, since
    ''' no particular font is chosen yet.
    ''' </summary>
    Private Sub draw_preview()
        Dim myStr As String
        Dim mystr2 As String
        myStr = Me.TextBox1.Text
        If Form_Isready = False Then
            Exit Sub
        End If
        If myStr.Length > 255 Then
            myStr = myStr.Substring(0, 255)
            ' Assigning Text raises TextChanged again, which re-enters this method with the
            ' shortened text.
            Me.TextBox1.Text = myStr
        End If
        mystr2 = ReplaceFontName("【フォント名】")
        Me.TextBox1.Select()

        Call drawImage1(mystr2)
    End Sub

    ''' <summary>
    ''' Draws s in Arial Unicode MS at the current size and colours onto PictureBox2's bitmap. The
    ''' brush is created and disposed on every call, whether or not anything is drawn.
    ''' </summary>
    Private Sub drawImage1(ByVal s As String)


        Dim f As Font
        Dim b As Brush
        b = New SolidBrush(_image_forecolor)

        ' _size stays empty until FontSampleB_Load sizes it from PictureBox2.
        If _size.IsEmpty Then
            'サイズが確定していない
        Else
            f = New Font("Arial Unicode MS", _image_fontsize)

            _image1.Clear(_image_backcolor)

            ' The text starts 0.2 times the font size above the top edge, so at size 20 it starts
            ' at y = -4. MakeSample, unlike this, draws at (0, 0).
            _image1.DrawString(s, f, b, New PointF(0, -_image_fontsize * 0.2))
            f.Dispose()

            PictureBox2.Refresh()
        End If
        b.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the FSB_ settings from config0 into the fields and controls. When a value is empty,
    ''' unparsable or out of range, it falls back to black text, a white background, size 20, height
    ''' 88 or a default text. Setting the NumericUpDown values here raises their ValueChanged
    ''' handlers, but Form_Isready is still False, so those handlers do not draw.
    ''' </summary>
    Private Sub config_load()
        'ファイルから設定をよみこむ。
        Dim rgb As New Analize_RGB
        Dim col1 As Color
        Dim myInt As Int32
        Dim myStr As String

        myStr = config0.FSB_Forecolor
        If myStr <> "" Then
            col1 = rgb.ParseRGB(myStr)
            If rgb.IsError = True Then
                _image_forecolor = Color.Black
            Else
                _image_forecolor = col1
            End If
        Else
            _image_forecolor = Color.Black
        End If

        myStr = config0.FSB_Backcolor
        If myStr <> "" Then
            col1 = rgb.ParseRGB(myStr)
            If rgb.IsError = True Then
                _image_backcolor = Color.White
            Else
                _image_backcolor = col1
            End If
        Else
            _image_backcolor = Color.White
        End If

        myStr = config0.FSB_FontSize
        If myStr <> "" Then
            ' Val turns text that does not start with a number into 0, which then falls back to 20
            ' unless 0 lies within the control's range. A value such as "18.6" becomes 19 on
            ' assignment to the Int32.
            myInt = Val(myStr)
            If myInt < Me.NumericUpDown2.Minimum OrElse myInt > Me.NumericUpDown2.Maximum Then
                myInt = 20
            End If
            _image_fontsize = myInt
        Else
            _image_fontsize = 20
        End If
        Me.NumericUpDown2.Value = CInt(_image_fontsize)

        myStr = config0.FSB_Height
        If myStr <> "" Then
            myInt = Val(myStr)
            If myInt < Me.NumericUpDown1.Minimum OrElse myInt > Me.NumericUpDown1.Maximum Then
                myInt = 88
            End If
            _image_heightsize = myInt
        Else
            _image_heightsize = 88
        End If
        Me.NumericUpDown1.Value = _image_heightsize

        myStr = config0.FSB_Text
        If myStr <> "" Then
            ' Held to 255 characters, the same limit draw_preview keeps.
            If myStr.Length > 255 Then
                myStr = myStr.Substring(0, 255)
            End If
            Me.TextBox1.Text = myStr
        Else
            Me.TextBox1.Text = "www.vendor.example"
        End If
        Me.TextBox1.SelectAll()

        myStr = config0.FSB_NamingOfFile
        Select Case myStr
            Case "2"
                Me.RadioButton2.Checked = True
            Case Else
                Me.RadioButton1.Checked = True
        End Select

        myStr = config0.FSB_TypeOfFile
        Select Case myStr
            Case "JPEG"
                ' Items 0, 1 and 2 are "BMP", "JPEG" and "GIF" in the designer; config_save,
                ' MakeSample and ListBox1_SelectedIndexChanged rely on the same order.
                Me.ListBox1.SelectedItem = Me.ListBox1.Items(1)
            Case "GIF"
                Me.ListBox1.SelectedItem = Me.ListBox1.Items(2)
            Case Else
                Me.ListBox1.SelectedItem = Me.ListBox1.Items(0)
        End Select
        ' A value of 0 selects the high resolution (RadioButton3); any other value selects
        ' RadioButton4.
        myInt = config0.FSB_resolution
        Select Case myInt
            Case 0
                Me.RadioButton3.Checked = True
            Case Else
                Me.RadioButton4.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' Copies the fields and control states back into config0, using the encodings config_load
    ''' reads: colours through FormatRGB, naming as "1" or "2", resolution as 0 or 1, and file type
    ''' as "BMP", "JPEG" or "GIF".
    ''' </summary>
    Private Sub config_save()
        'ファイルに設定を保存する。
        Dim rgb As New Analize_RGB
        Dim myStr As String
        Dim myInt As Int32

        myStr = rgb.FormatRGB(_image_forecolor)
        config0.FSB_Forecolor = myStr
        myStr = rgb.FormatRGB(_image_backcolor)
        config0.FSB_Backcolor = myStr
        config0.FSB_Height = _image_heightsize.ToString
        config0.FSB_FontSize = _image_fontsize.ToString
        config0.FSB_Text = Me.TextBox1.Text
        If Me.RadioButton2.Checked Then
            myStr = "2"
        Else
            myStr = "1"
        End If
        If Me.RadioButton3.Checked Then
            myInt = 0
        Else
            myInt = 1
        End If
        config0.FSB_NamingOfFile = myStr
        ' Rendering reads config0.FSB_resolution, which only this writes; OK calls this first.
        config0.FSB_resolution = myInt
        ' The selection is matched by its text against items 1 and 2; anything else, including no
        ' selection, is stored as BMP.
        Select Case CStr(Me.ListBox1.SelectedItem)
            Case CStr(Me.ListBox1.Items(1))
                myStr = "JPEG"
            Case CStr(Me.ListBox1.Items(2))
                myStr = "GIF"
            Case Else
                myStr = "BMP"
        End Select
        config0.FSB_TypeOfFile = myStr

    End Sub

    ''' <summary>
    ''' The bitmaps and their Graphics exist before config_load runs; if the loaded height changes
    ''' NumericUpDown1, its handler disposes and replaces them. Form_Isready is set last, so preview
    ''' drawing starts only after all settings are in place.
    ''' </summary>
    Private Sub FontSampleB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _size = New SizeF(PictureBox2.Width, PictureBox2.Height)

        PictureBox2.Image = New Bitmap(CInt(_size.Width), CInt(_size.Height))
        ' PictureBox3 is hidden and about twice the preview's size; its bitmap is saved when the
        ' high resolution is chosen.
        PictureBox3.Image = New Bitmap(PictureBox3.Width, PictureBox3.Height)

        _image1 = Graphics.FromImage(PictureBox2.Image)
        _image2 = Graphics.FromImage(PictureBox3.Image)
        Label11.Text = ""
        Call config_load()
        Form_Isready = True
    End Sub

    ''' <summary>
    ''' Renders a sample for every picked-up font under fontfolder in two passes. The first pass
    ''' loads each file into both the shared collection pfc and a throwaway pfc2. For each family in
    ''' the file, it records a key (the file's base name plus the family name) with the first
    ''' available style, checked in the order Regular, Strikeout, Underline, Italic, Bold. Files
    ''' that throw are reported together in one message, under their names as found in FontProperty.
    ''' </summary>
    Private Sub MakeSamples(ByVal fontfolder As String)
        Dim FFs() As FontFamily
        Dim FP As FontPP
        Dim FontStyle1 As FontStyle
        Dim Count1 As Integer
        Dim Count2 As Integer
        Dim indexint As Integer
        Dim FilenameList As New ArrayList
        Dim pfc As New System.Drawing.Text.PrivateFontCollection
        Dim pfc2 As System.Drawing.Text.PrivateFontCollection
        Dim message As String
        Dim myFileName As String
        Dim lvItem As MyListViewItem
        TTFfiles.Clear()
        ' TTF files are listed before TTC files; GetAllFiles collects both into TTFfiles.
        Call GetAllFiles(fontfolder, "*.TTF", TTFfiles)
        Call GetAllFiles(fontfolder, "*.TTC", TTFfiles)

        SavedFont1.Clear()
        SavedFont_count = 0
        FontUniqueName.Clear()
        FUN_style.Clear()

        ProgressBar1.Minimum = 0
        ' With no font file the bar keeps a maximum of 0, and the run reports that no font was valid.
        ProgressBar1.Maximum = Math.Max(TTFfiles.Count - 1, 0)
        Label11.Text = "事前処理中..."
        Label11.Refresh()
        For Count1 = 0 To TTFfiles.Count - 1
            Try
                pfc.AddFontFile(TTFfiles(Count1))
                pfc2 = New System.Drawing.Text.PrivateFontCollection
                pfc2.AddFontFile(TTFfiles(Count1))

                FFs = pfc2.Families()
                If FFs.Length > 0 Then

                    For Count2 = 0 To FFs.Length - 1
                        Dim uni1 As String
                        ' Regular is kept when none of the checked styles is available.
                        FontStyle1 = FontStyle.Regular
                        If FFs(Count2).IsStyleAvailable(FontStyle.Regular) Then
                            FontStyle1 = FontStyle.Regular
                        ElseIf FFs(Count2).IsStyleAvailable(FontStyle.Strikeout) Then
                            FontStyle1 = FontStyle.Strikeout
                        ElseIf FFs(Count2).IsStyleAvailable(FontStyle.Underline) Then
                            FontStyle1 = FontStyle.Underline
                        ElseIf FFs(Count2).IsStyleAvailable(FontStyle.Italic) Then
                            FontStyle1 = FontStyle.Italic
                        ElseIf FFs(Count2).IsStyleAvailable(FontStyle.Bold) Then
                            FontStyle1 = FontStyle.Bold
                        End If
                        myFileName = TTFfiles(Count1)
                        ' Example: "arial.ttf" with the family "Arial" gives the key "arialArial";
                        ' the second pass builds the same key to find the style.
                        uni1 = System.IO.Path.GetFileNameWithoutExtension(myFileName) & FFs(Count2).Name
                        FontUniqueName.Add(uni1)
                        FUN_style.Add(FontStyle1)
                    Next
                    For Count2 = 0 To FFs.Length - 1
                        FFs(Count2).Dispose()
                    Next

                End If
                pfc2.Dispose()
            Catch ex As System.Exception
                ' Only files whose name matches a FontProperty entry's Fontname are reported, and
                ' each name appears once.
                myFileName = System.IO.Path.GetFileName(TTFfiles(Count1))

                For Count2 = 0 To FontProperty.Count - 1
                    FP = FontProperty(Count2)
                    If myFileName = FP.Fontname Then
                        If FilenameList.IndexOf(myFileName) < 0 Then
                            FilenameList.Add(myFileName)
                        End If
                    End If
                Next

            End Try


            ProgressBar1.Value = Count1
            ProgressBar1.Refresh()
        Next
        If FilenameList.Count > 0 Then
            message = "エラーコード　1003" & vbCrLf & "フォントに問題があり、使用できません。"
            For Count1 = 0 To FilenameList.Count - 1
                message = message & vbCrLf & CStr(FilenameList(Count1))
            Next
            MessageBox.Show(message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Refresh()
        End If

        ' The second pass walks the families of pfc, which holds the files whose AddFontFile call
        ' succeeded.
        FFs = pfc.Families
        If FFs.Length < 1 Then
            MessageBox.Show("有効なフォントはありませんでした。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Refresh()
        Else
            'エラーを吐かない、有効なフォントだけを取り出す。

            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = FFs.Length - 1
            For Count1 = 0 To FFs.Length - 1
                Dim MyFilelist As New ArrayList
                Dim familyName As String
                familyName = FFs(Count1).Name

                '前処理  -> 開始
                MyFilelist.Clear()
                For Count2 = 0 To FontProperty_all.Count - 1
                    FP = FontProperty_all(Count2)
                    If FP.Family = familyName Then
                        MyFilelist.Add(FP.Fontname & "/*/" & FP.TTFOrder)
                    End If
                Next
                If MyFilelist.Count > 0 Then
                    For Count2 = 0 To FontProperty.Count - 1
                        FP = FontProperty(Count2)
                        If FP.IsPickup = True Then
                            If MyFilelist.IndexOf(FP.Fontname & "/*/" & FP.TTFOrder) > -1 Then
                                If checkNull(FP.Family, PictureBox1) Then
                                    Label11.Text = "(フォントファミリー名なし) を処理中"
                                Else
                                    Label11.Text = FP.Family & "を処理中"
                                End If

                                Label11.Refresh()

                                'ユニーク番号を生成する。
                                myFileName = System.IO.Path.GetFileNameWithoutExtension(FP.Fontname)
                                myFileName = myFileName & familyName
                                indexint = FontUniqueName.IndexOf(myFileName)
                                If indexint > -1 Then
                                    FontStyle1 = CInt(FUN_style.Item(indexint))
                                End If
                                ' A sample is made for each list item whose FPIndex equals this
                                ' FontProperty entry's position, so one entry can yield several
                                ' images or none.
                                For Each lvItem In listview.Items
                                    If Count2 = lvItem.FPIndex Then
                                        Call MakeSample(FFs(Count1), FP.Family, lvItem, FontStyle1)
                                    End If
                                Next
                            End If
                        End If

                    Next
                End If
                ProgressBar1.Value = Count1
                ProgressBar1.Refresh()
            Next

            For Count1 = 0 To FFs.Length - 1
                FFs(Count1).Dispose()
            Next
        End If

        pfc.Dispose()

        GC.Collect()

    End Sub

    ''' <summary>
    ''' Fills the family name into the text and renders it with ff at the chosen size and style. It
    ''' saves the result as one image file in NewDirectory, records the name in SavedFont1, and sets
    ''' item.PictureIndex to that name's position there. A drawing or saving error is shown in a
    ''' message, and the image is then not recorded.
    ''' </summary>
    Private Sub MakeSample(ByRef ff As FontFamily, ByVal family As String, ByVal item As MyListViewItem, ByVal FontStyle As FontStyle)
        Dim sampleText, fileName, savedName As String
        Dim imgFmt As System.Drawing.Imaging.ImageFormat
        Dim savedFolder As String = NewDirectory & IO.Path.DirectorySeparatorChar
        Dim fnt, fnt2 As Font
        Dim b As SolidBrush
        Dim Count2 As Integer

        b = New SolidBrush(_image_forecolor)
        fnt = New Font(ff, _image_fontsize, FontStyle)                  'フォントの生成
        fnt2 = New Font(ff, _image_fontsize * 2, FontStyle)

        sampleText = ReplaceFontName(family)
        ' When checkNull returns True for the sample text, nothing is drawn or saved; only the
        ' fonts and the brush are released.
        If checkNull(sampleText, PictureBox1) Then
        Else

            ' With naming by family name, the count that will follow this save is appended when a
            ' saved file already has this base name. Example: with 3 images saved and "Arial.BMP"
            ' among them, the new file becomes "Arial4".
            If RadioButton1.Checked = True Then
                fileName = ff.Name
                For Count2 = 0 To SavedFont1.Count - 1
                    savedName = SavedFont1.Item(Count2)
                    savedName = System.IO.Path.GetFileNameWithoutExtension(savedName)
                    If savedName = fileName Then
                        fileName = fileName & (SavedFont_count + 1).ToString 'ArrayListに加えたあとのインデクスを折り返し算出
                        Exit For
                    End If
                Next
            Else
                ' With numbered naming, the name is "SAMP0001" when no image has been saved yet,
                ' and it counts up with each successful save.
                fileName = "SAMP" + (SavedFont_count + 1).ToString("D4")
            End If

            Try
                _image1.Clear(_image_backcolor)

                _image1.DrawString(sampleText, fnt, b, New PointF(0, 0))
                ' _image2 is drawn only for the high resolution, the one whose bitmap is saved.
                If config0.FSB_resolution = 0 Then
                    _image2.Clear(_image_backcolor)
                    _image2.DrawString(sampleText, fnt2, b, New PointF(0, 0))
                End If
            Catch ex As System.Exception
                MessageBox.Show("エラーコード　1009" & vbCrLf & "フォントサンプル画像ファイルを作成できません。" & vbCrLf & "Font family: " & ff.Name, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Refresh()
                GoTo PP1S_ERR
            End Try
            PictureBox2.Refresh()
            PictureBox3.Refresh()

            'ファイル保存の操作を行う。
            Select Case ListBox1.SelectedItem
                Case ListBox1.Items(0)
                    fileName = fileName & ".BMP"
                    imgFmt = System.Drawing.Imaging.ImageFormat.Bmp
                Case ListBox1.Items(1)
                    fileName = fileName & ".JPG"
                    imgFmt = System.Drawing.Imaging.ImageFormat.Jpeg
                Case ListBox1.Items(2)
                    fileName = fileName & ".GIF"
                    imgFmt = System.Drawing.Imaging.ImageFormat.Gif
            End Select

            Try
                If config0.FSB_resolution = 0 Then
                    PictureBox3.Image.Save(savedFolder & fileName, imgFmt)
                Else
                    PictureBox2.Image.Save(savedFolder & fileName, imgFmt)
                End If
            Catch ex As System.Exception
                MessageBox.Show("エラーコード　1009" & vbCrLf & "フォントサンプル画像ファイルを作成できません。" & vbCrLf & "Font family: " & ff.Name, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Refresh()
                GoTo PP1S_ERR
            End Try

            ' Reached only after a successful save. The item's PictureIndex matches fileName's
            ' position in SavedFont1 because the count is raised after it is used.
            SavedFont1.Add(fileName)
            item.PictureIndex = SavedFont_count
            SavedFont_count = SavedFont_count + 1
' Both error paths land here, skipping the recording of the file.
PP1S_ERR:
            GC.Collect()
        End If
        fnt.Dispose()
        fnt2.Dispose()
        b.Dispose()


    End Sub

    ''' <summary>
    ''' Inserts the token at the caret, replacing any selected text, then puts the caret just after
    ''' it. Example: "abc" with "b" selected becomes "a^[FontName]c", with the caret at 1 + 11 = 12.
    ''' Assigning Text also redraws the preview through TextChanged.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim myStr1 As String
        Dim myStr2 As String
        Dim insert1 As Int32

        myStr1 = Me.TextBox1.Text
        myStr2 = myStr1.Substring(0, Me.TextBox1.SelectionStart)
        insert1 = myStr2.Length + ControlStr_fontname.Length
        myStr2 = myStr2 & ControlStr_fontname & myStr1.Substring(Me.TextBox1.SelectionStart + Me.TextBox1.SelectionLength)
        Me.TextBox1.Text = myStr2
        Me.TextBox1.SelectionStart = insert1
        Me.TextBox1.SelectionLength = 0

    End Sub

    ''' <summary>
    ''' A chosen text colour updates the drawing field, both boxes and the preview; a cancelled
    ''' dialog changes nothing.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dr As DialogResult
        dr = Me.ColorDialog1.ShowDialog()
        If dr = DialogResult.OK Then
            _image_forecolor = Me.ColorDialog1.Color
            Me.PictureBox2.ForeColor = _image_forecolor
            Me.PictureBox3.ForeColor = _image_forecolor
            Call draw_preview()
        End If
    End Sub

    ''' <summary>
    ''' A chosen background colour updates the drawing field, both boxes and the preview; a
    ''' cancelled dialog changes nothing.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim dr As DialogResult
        dr = Me.ColorDialog1.ShowDialog()
        If dr = DialogResult.OK Then
            _image_backcolor = Me.ColorDialog1.Color
            Me.PictureBox2.BackColor = _image_backcolor
            Me.PictureBox3.BackColor = _image_backcolor
            Call draw_preview()
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        'サンプル画像の高さが変わる
        Me.PictureBox2.Height = Me.NumericUpDown1.Value
        ' PictureBox3 is twice as tall, matching the doubled font size drawn on it.
        Me.PictureBox3.Height = Me.NumericUpDown1.Value * 2
        _image_heightsize = Me.NumericUpDown1.Value
        ' The new preview bitmap is built from this size.
        _size = New SizeF(PictureBox2.Width, PictureBox2.Height)
        ' The bitmaps of the previous height and their Graphics are released before new ones are made.
        If _image1 IsNot Nothing Then _image1.Dispose() : _image2.Dispose() : PictureBox2.Image.Dispose() : PictureBox3.Image.Dispose()

        PictureBox2.Image = New Bitmap(CInt(_size.Width), CInt(_size.Height))
        PictureBox3.Image = New Bitmap(PictureBox3.Width, PictureBox3.Height)

        _image1 = Graphics.FromImage(PictureBox2.Image)
        _image2 = Graphics.FromImage(PictureBox3.Image)
        Call draw_preview()
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        ' The decimal control value is converted to a whole size.
        _image_fontsize = CInt(Me.NumericUpDown2.Value)
        draw_preview()
    End Sub

    ''' <summary>
    ''' Redraws the preview each time the form becomes active.
    ''' </summary>
    Private Sub FontSampleB_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call draw_preview()
    End Sub

    ''' <summary>
    ''' Stores the file type in config0 straight away, with the same mapping config_save uses.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim myStr As String
        Select Case CStr(Me.ListBox1.SelectedItem)
            Case CStr(Me.ListBox1.Items(1))
                myStr = "JPEG"
            Case CStr(Me.ListBox1.Items(2))
                myStr = "GIF"
            Case Else
                myStr = "BMP"
        End Select
        config0.FSB_TypeOfFile = myStr

    End Sub
End Class
