' Provides the startup sequence and shared helpers for a tool that lists TrueType naming data
' (.ttf and .ttc files) in list views. Main checks the environment and loads four lookup tables
' from embedded text resources into module arrays. It then loads settings, builds the column table
' and shows the main form modally, saving settings once the form closes. The FPPC label constants
' are the common key: init_columns uses them as column headers, Compare_Basical looks up a
' header's data type through them, and FontPP.query_name1 maps them back to a font's field.
' FontPP's description methods read the lookup tables, so they rely on init_tables having run. The
' remaining helpers read big-endian integers, read and write appSettings entries in the
' executable's config file, collect font files from folders and parse colours.
Option Strict On
Option Explicit On 
Imports System.IO
Imports System.IO.File
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Module MainModule
    Public Const VersionNumber As String = "1.0"
    Public ThisApplicationName As String
    Public ThisApplicationName_NoPath As String
    ''' <summary>
    ''' This is the highest column index, not the number of columns. Arrays declared with it hold 29
    ''' entries (indices 0 to 28), and init_columns fills index 28 through this constant.
    ''' </summary>
    Public Const ListviewColumnsCount As Integer = 28
    Public FORM_ChangeEncoding As ChangeEncoding
    ''' <summary>
    ''' Main sets this before anything else runs; init_check measures the screen through it.
    ''' </summary>
    Public MAIN_FORM As mainform
    ''' <summary>
    ''' Main creates and loads this after the lookup tables, and saves it only after the main form
    ''' has closed.
    ''' </summary>
    Public config0 As config

    ''' <summary>
    ''' Each label is the column header text and also a lookup key in query_ListviewColumnIndexName1
    ''' and FontPP.query_name1, so renaming one keeps all three in step. Two constants with the same
    ''' text would make query_name1 return only the field of the first matching Case. FPPC_Reserved
    ''' is also reused as display text in set_PlatformDescription.
    ''' </summary>
    Public Const FPPC_ファイル名 As String = "フォントファイル名"
    Public Const FPPC_ファイルサイズ As String = "ファイルサイズ"
    Public Const FPPC_Family As String = "Family"
    Public Const FPPC_TTF_Version As String = "TTF Version"
    Public Const FPPC_Platform情報 As String = "Platform情報"
    Public Const FPPC_言語情報 As String = "言語情報"
    Public Const FPPC_Platform As String = "Platform"
    Public Const FPPC_Encoding As String = "Encoding"
    Public Const FPPC_ロケール As String = "ロケール"
    Public Const FPPC_Copyright As String = "著作情報"
    Public Const FPPC_SubFamily As String = "SubFamily"
    Public Const FPPC_Identifier As String = "Identifier"
    Public Const FPPC_FullName As String = "FullName"
    Public Const FPPC_Version As String = "Version"
    Public Const FPPC_PostscriptName As String = "PostscriptName"
    Public Const FPPC_Trademark As String = "Trademark"
    Public Const FPPC_Manufacturer As String = "Manufacturer"
    Public Const FPPC_Designer As String = "Designer"
    Public Const FPPC_Description As String = "Description"
    Public Const FPPC_VendorURL As String = "VendorURL"
    Public Const FPPC_DesignerURL As String = "DesignerURL"
    Public Const FPPC_Lisence As String = "License"
    Public Const FPPC_LisenceURL As String = "LicenseURL"
    Public Const FPPC_Reserved As String = "Reserved"
    Public Const FPPC_PreferredFamily As String = "PreferredFamily"
    Public Const FPPC_PreferredSubFamily As String = "PreferredSubFamily"
    Public Const FPPC_CompatibleFull As String = "CompatibleFull"
    Public Const FPPC_SampleText As String = "SampleText"
    Public Const FPPC_PostscriptCID As String = "PostscriptCID"


#Region " public structures "
    ''' <summary>
    ''' Holds one code and name pair read from a resource table; init_tables sets only code and name
    ''' and never sets ischecked.
    ''' </summary>
    Public Structure CodeAndList
        Dim code As Integer
        Dim name As String
        Dim ischecked As Boolean

        Public Class CompareByName
            Implements IComparer
            ''' <summary>
            ''' Uses the VB string relational operators, so the ordering follows whatever Option
            ''' Compare setting is in effect. It returns -1, 0 or 1 only.
            ''' </summary>
            Public Function Compare(ByVal oth0 As Object, ByVal oth1 As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim e As CodeAndList = CType(oth0, CodeAndList)
                Dim etwo As CodeAndList = CType(oth1, CodeAndList)
                If e.name < etwo.name Then
                    Return -1
                ElseIf e.name > etwo.name Then
                    Return 1
                End If
                Return 0
            End Function
        End Class
        Public Class CompareByCode
            Implements IComparer
            ''' <summary>
            ''' Orders pairs by their numeric code, lowest first, so equal codes compare as 0
            ''' whatever their names.
            ''' </summary>
            Public Function Compare(ByVal oth0 As Object, ByVal oth1 As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim e As CodeAndList = CType(oth0, CodeAndList)
                Dim etwo As CodeAndList = CType(oth1, CodeAndList)
                If e.code < etwo.code Then
                    Return -1
                ElseIf e.code > etwo.code Then
                    Return 1
                End If
                Return 0
            End Function
        End Class
    End Structure


    ''' <summary>
    ''' Describes one list view column: header label, starting width, slot index, alignment and
    ''' whether its values sort as numbers or as text.
    ''' </summary>
    Public Structure listview_struct1
        Implements IComparable
        Public LavelName As String 'このカラムの名称
        Public width As Integer 'このカラムの幅の初期値
        Public index As Integer 'このカラムのインデックス
        Public HorizontalAlignment As System.Windows.Forms.HorizontalAlignment
        'テキス配置スタイルを設定します ColumnHeader.TextAlign
        Public dataType As LvdataType

        Public Sub New(ByVal index As Integer, ByVal name As String, ByVal width As Integer _
             , ByVal alingment As System.Windows.Forms.HorizontalAlignment, ByVal d As LvdataType)
            Me.index = index
            Me.LavelName = name
            Me.width = width
            Me.HorizontalAlignment = alingment
            Me.dataType = d
        End Sub
        ''' <summary>
        ''' Resets to the same values a default instance has, since _integer is the enum's zero
        ''' value.
        ''' </summary>
        Public Sub clear()
            LavelName = "" : width = 0 : index = 0
            HorizontalAlignment = Windows.Forms.HorizontalAlignment.Left
            dataType = LvdataType._integer
        End Sub
        ''' <summary>
        ''' For example, index 2, label "Family", width 115 and type _string give
        ''' "2-Family-115-String".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim s2 As String
            If dataType = MainModule.LvdataType._integer Then
                s2 = "Integer"
            Else
                s2 = "String"
            End If
            Return index & "-" & LavelName & "-" & width & "-" & s2
        End Function
        ''' <summary>
        ''' Orders by index ascending: when this index is 3 and the other is 5, the result is -1, so
        ''' this entry sorts first.
        ''' </summary>
        Public Function CompareTo(ByVal obj1 As Object) As Integer Implements IComparable.CompareTo
            Dim otherone As listview_struct1 = CType(obj1, listview_struct1)
            Dim r As Integer
            If otherone.index < Me.index Then
                r = 1
            ElseIf otherone.index > Me.index Then
                r = -1
            Else
                r = 0
            End If
            Return r

        End Function
    End Structure
    Public Structure FontPP2
        Public fontname As String
        Public TTFOrder As Integer
    End Structure

    ''' <summary>
    ''' Keeps one name record's key and NameID together with several decoded renderings of the same
    ''' raw bytes, which are held in bc.
    ''' </summary>
    Public Structure FontPP_EncodedStr
        Public key As String
        Public NameID As Integer

        Public standard As String '正規コード変換

        Public s_UTF7 As String '別コードエンコードのやつ
        Public s_UTF8 As String
        Public s_UTFBig As String
        Public s_UTFLittle As String
        Public s_ANSI As String '一番多いはず
        Public s_ASCII As String
        Public s_Custom As String

        Public common As String

        Public bc As Byte()  'バイナリーコードそのまま的な

    End Structure


#End Region

#Region " enums "
    ''' <summary>
    ''' _integer is 0, so a default listview_struct1, including the one returned for an unknown
    ''' label, sorts numerically.
    ''' </summary>
    Public Enum LvdataType
        _integer
        _string
    End Enum
#End Region
    Declare Auto Function SendMessage Lib "user32.dll" ( _
 ByVal hWnd As IntPtr, _
 ByVal msg As Integer, _
 ByVal wParam As Integer, _
 ByVal IParam() As Integer) As Integer

    ''' <summary>
    ''' Fixed capacities of 401, 101, 201 and 201 entries. A resource with more usable lines than
    ''' that throws IndexOutOfRangeException in init_tables before the trim.
    ''' </summary>
    Public MSLangList(400) As CodeAndList
    Public MACSpcList(100) As CodeAndList
    Public MACLangList(200) As CodeAndList
    Public EncodeNum(200) As String

    ''' <summary>
    ''' init_tables clears this list, so anything added to it before the tables load is dropped.
    ''' </summary>
    Public FontProperty As New ArrayList    '更新されるコレクション
    Public FontProperty_all As New ArrayList 'すべてのテキスト、コントローラを含む
    Public FPstring As New ArrayList


    ''' <summary>
    ''' init_columns fills every slot 0 to 28 of this array; ListviewSortOrder1 holds one Boolean
    ''' per column.
    ''' </summary>
    Public ListviewColumnIndexName1(ListviewColumnsCount) As listview_struct1
    Public ListviewColumnIndexName2(ListviewColumnsCount) As String
    Public ListviewSortOrder1(ListviewColumnsCount) As Boolean
    ''' <summary>
    ''' The order matters. The environment check runs before any data loads, and if it fails Main
    ''' returns without loading or saving settings. ShowDialog blocks until the main form closes,
    ''' and only then does config0.save run.
    ''' </summary>
    <STAThread()> Sub Main()
        Dim mainform1 As New mainform
        ' MAIN_FORM must be set before init_check, because the screen check measures the screen that
        ' this form belongs to.
        MAIN_FORM = mainform1
        If init_check() = False Then
            Exit Sub
        End If
        ' init_tables also sets ThisApplicationName, which the config-file helpers in this module
        ' use to build their path, so it has to run before any of them are called.
        Call init_tables()
        config0 = New config
        config0.xml_load()
        init_columns()
        mainform1.ShowDialog()
        config0.save()

    End Sub


    ''' <summary>
    ''' Runs two checks in turn and returns False right after showing an error box for the first one
    ''' that fails. It returns True only when both pass.
    ''' </summary>
    Private Function init_check() As Boolean
        Dim r As Boolean = True
        Dim ins As New System.Drawing.Text.InstalledFontCollection
        Dim fs(), f As System.Drawing.FontFamily
        fs = ins.Families
        Dim r0 As Boolean = False
        ' The font is found only by an exact match on the family name. The loop checks every
        ' family without stopping early.
        For Each f In fs
            If f.Name = "Arial Unicode MS" Then
                r0 = True
            End If
        Next
        If r0 = False Then
            r = False
            Dim s9 As String = "エラーコード  1001" & vbNewLine & _
                    "Arial Unicode MSフォントがインストールされていません。"
            s9 &= vbNewLine & "プログラムを中止します。"
            MessageBox.Show(s9, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return r
        End If

        r0 = False
        ' Screen.GetBounds on a control gives the bounds of the display that holds the form. A
        ' width of exactly 1024 passes; 1023 fails.
        Dim rc As Rectangle = Screen.GetBounds(MAIN_FORM)
        If rc.Width < 1024 Then
            r = False
            Dim s9 As String = "エラーコード  1002" & vbNewLine & _
                    "ディスプレイの横解像度は1024ピクセル以上必要です。"
            s9 &= vbNewLine & "プログラムを中止します。"
            MessageBox.Show(s9, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return r
        End If
        Return r
    End Function
    ''' <summary>
    ''' Returns the position of the first column whose header text equals the given string, or -1
    ''' when none matches. The ByRef argument is only read.
    ''' </summary>
    Public Function searchLvColumnIndex(ByVal lv As System.Windows.Forms.ListView, ByRef columnHeader As String) As Integer
        For i As Integer = 0 To lv.Columns.Count - 1
            If lv.Columns(i).Text = columnHeader Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Reports True when the text would draw as nothing: either it is empty after trimming, or it
    ''' measures under one pixel wide in the fixed 10-point font. The PictureBox is used only to
    ''' obtain a Graphics object, which is disposed on both return paths.
    ''' </summary>
    Public Function checkNull(ByVal s As String, ByRef pbox As PictureBox) As Boolean
        Dim r As Boolean = False
        Dim textSize As SizeF
        Dim gr As Graphics = pbox.CreateGraphics
        Dim measureFont As New Font("Arial Unicode MS", 10, FontStyle.Regular, GraphicsUnit.Point)
        s = s.Trim
        ' Trim removes surrounding white space, so a string of only spaces returns True without
        ' being measured.
        If s.Length < 1 Then
            gr.Dispose()
            measureFont.Dispose()
            Return True
        End If
        textSize = gr.MeasureString(s, measureFont)
        gr.Dispose()
        measureFont.Dispose()
        If textSize.Width < 1 Then
            r = True
        End If
        Return r

    End Function
    ''' <summary>
    ''' Records the executable's name and folder, then fills MSLangList, MACSpcList, MACLangList and
    ''' EncodeNum from four embedded text resources, one entry per accepted line. Each array is then
    ''' shrunk to the number of entries actually loaded.
    ''' </summary>
    Private Sub init_tables()

        FontProperty.Clear()

        Dim ass As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' For an executable at dir\Tool.exe, ThisApplicationName becomes dir\Tool with no
        ' extension and ThisApplicationName_NoPath becomes Tool.
        Dim path As String = Application.StartupPath & "\"
        Dim s As String = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        ThisApplicationName = path & s
        ThisApplicationName_NoPath = s

        'codeAndListをロード
        Dim sr As New StreamReader(ass.GetManifestResourceStream("WorldFontCollector.locale.txt"))
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim i As Integer = 0
        Dim i2 As Integer
        ' The resource names must match the embedded resource names exactly, including the root
        ' namespace prefix.
        Do
            'ファイルを1行ずつ読み込む
            s = sr.ReadLine
            ' In VB a String compared with Nothing is treated as an empty string, so a blank line
            ' ends reading just as the end of the stream does, and any lines after a blank line
            ' are never loaded.
            If s = Nothing Then
                Exit Do
            End If
            s = s.Trim
            i2 = s.IndexOf(","c)
            ' Only the first comma splits a line, and the name is not trimmed. " 12,abc " gives
            ' code 12 and name "abc", "12, abc" gives name " abc", and "12,a,b" gives name "a,b".
            ' Lines such as "12," or "abc" are skipped, while a code that is not a number makes
            ' CInt throw.
            If i2 >= 0 And (Not s.EndsWith(",")) Then
                MSLangList(i).code = CInt(s.Substring(0, i2))
                MSLangList(i).name = s.Substring(i2 + 1)
                i = i + 1
            End If
        Loop
        ' Shrinks the array to the loaded count; if no line is accepted, i - 1 is -1 and the array
        ' becomes empty, so CodeSearch finds nothing in it.
        ReDim Preserve MSLangList(i - 1)
        sr.Close()

        ' Encodeのロード
        sr = New StreamReader(ass.GetManifestResourceStream("WorldFontCollector.code01.txt"))
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        i = 0
        Do
            s = sr.ReadLine
            If s = Nothing Then
                Exit Do
            End If
            s = s.Trim
            i2 = s.IndexOf(","c)
            If i2 >= 0 And (Not s.EndsWith(",")) Then

                ' These pairs are the Mac encoding names that set_PlatformDescription looks up for
                ' platform 1.
                MACSpcList(i).code = CInt(s.Substring(0, i2))
                MACSpcList(i).name = s.Substring(i2 + 1)
                i = i + 1
            End If
        Loop
        ReDim Preserve MACSpcList(i - 1)
        sr.Close()


        sr = New StreamReader(ass.GetManifestResourceStream("WorldFontCollector.code02.txt"))
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        i = 0
        Do
            s = sr.ReadLine
            If s = Nothing Then
                Exit Do
            End If
            s = s.Trim
            i2 = s.IndexOf(","c)
            If i2 >= 0 And (Not s.EndsWith(",")) Then

                ' These pairs are the Mac language names used by set_LanguageDescription for
                ' platform 1; MSLangList serves platform 3.
                MACLangList(i).code = CInt(s.Substring(0, i2))
                MACLangList(i).name = s.Substring(i2 + 1)
                i = i + 1
            End If
        Loop
        ReDim Preserve MACLangList(i - 1)
        sr.Close()


        ' UNIコード代表エンコードのロード
        sr = New StreamReader(ass.GetManifestResourceStream("WorldFontCollector.code03.txt"))
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        i = 0
        Do
            s = sr.ReadLine
            If s = Nothing Then
                Exit Do
            End If
            s = s.Trim
            ' Unlike the other three tables, every line is kept whole after trimming, with no
            ' comma check and no split.
            EncodeNum(i) = s
            i = i + 1
        Loop
        ReDim Preserve EncodeNum(i - 1)
        sr.Close()
    End Sub
    ''' <summary>
    ''' Builds one entry per column, with each entry's index equal to its array slot. File size,
    ''' Platform, Encoding and ロケール are right-aligned and sort as integers; every other column sorts
    ''' as text.
    ''' </summary>
    Public Sub init_columns()
        'カテゴリーのテーブルを作成
        ListviewColumnIndexName1(0) = New listview_struct1(0, MainModule.FPPC_ファイル名, 120, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(1) = New listview_struct1(1, MainModule.FPPC_ファイルサイズ, 96, HorizontalAlignment.Right, MainModule.LvdataType._integer)
        ListviewColumnIndexName1(2) = New listview_struct1(2, MainModule.FPPC_Family, 115, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(3) = New listview_struct1(3, MainModule.FPPC_TTF_Version, 144, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(4) = New listview_struct1(4, MainModule.FPPC_Platform情報, 117, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(5) = New listview_struct1(5, MainModule.FPPC_言語情報, 110, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(6) = New listview_struct1(6, MainModule.FPPC_Platform, 58, HorizontalAlignment.Right, MainModule.LvdataType._integer)
        ListviewColumnIndexName1(7) = New listview_struct1(7, MainModule.FPPC_Encoding, 65, HorizontalAlignment.Right, MainModule.LvdataType._integer)
        ListviewColumnIndexName1(8) = New listview_struct1(8, MainModule.FPPC_ロケール, 60, HorizontalAlignment.Right, MainModule.LvdataType._integer)
        ListviewColumnIndexName1(9) = New listview_struct1(9, MainModule.FPPC_Copyright, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(10) = New listview_struct1(10, MainModule.FPPC_SubFamily, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(11) = New listview_struct1(11, MainModule.FPPC_Identifier, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(12) = New listview_struct1(12, MainModule.FPPC_FullName, 120, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(13) = New listview_struct1(13, MainModule.FPPC_Version, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(14) = New listview_struct1(14, MainModule.FPPC_PostscriptName, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(15) = New listview_struct1(15, MainModule.FPPC_Trademark, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(16) = New listview_struct1(16, MainModule.FPPC_Manufacturer, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(17) = New listview_struct1(17, MainModule.FPPC_Designer, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(18) = New listview_struct1(18, MainModule.FPPC_Description, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(19) = New listview_struct1(19, MainModule.FPPC_VendorURL, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(20) = New listview_struct1(20, MainModule.FPPC_DesignerURL, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(21) = New listview_struct1(21, MainModule.FPPC_Lisence, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(22) = New listview_struct1(22, MainModule.FPPC_LisenceURL, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(23) = New listview_struct1(23, MainModule.FPPC_Reserved, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(24) = New listview_struct1(24, MainModule.FPPC_PreferredFamily, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(25) = New listview_struct1(25, MainModule.FPPC_PreferredSubFamily, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(26) = New listview_struct1(26, MainModule.FPPC_CompatibleFull, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ListviewColumnIndexName1(27) = New listview_struct1(27, MainModule.FPPC_SampleText, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)
        ' Slot 28 is addressed through ListviewColumnsCount, so changing that constant moves this
        ' column.
        ListviewColumnIndexName1(MainModule.ListviewColumnsCount) = New listview_struct1(MainModule.ListviewColumnsCount, MainModule.FPPC_PostscriptCID, 124, HorizontalAlignment.Left, MainModule.LvdataType._string)

    End Sub

    ''' <summary>
    ''' Runs a linear search and returns the position of the first entry with the given code, or -1.
    ''' The array is only read even though it is passed ByRef.
    ''' </summary>
    Public Function CodeSearch(ByRef ar As CodeAndList(), ByVal code As Integer) As Integer
        For i As Integer = 0 To ar.Length - 1
            If ar(i).code = code Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Searches only the given folder, not its subfolders, and appends matching full paths to the
    ''' caller's list without clearing it. The pattern uses the VB Like wildcards, so * and ? behave
    ''' as in file masks.
    ''' </summary>
    Public Sub GetAllFiles(ByVal folder As String, ByVal searchPattern As String, ByRef files As ArrayList)
        Dim fi1 As String()
        fi1 = Directory.GetFiles(folder)
        ' The pattern is matched without regard to case, as on Windows, so "*.TTF" also finds
        ' ".ttf" files where file names are case-sensitive.
        For Each f As String In fi1
            If LCase(Path.GetFileName(f)) Like LCase(searchPattern) Then files.Add(f)
        Next
    End Sub


    ''' <summary>
    ''' Returns the first column whose label matches. When none matches, it returns a default entry
    ''' with no label, width 0 and type _integer, which makes Compare_Basical sort that column
    ''' numerically.
    ''' </summary>
    Public Function query_ListviewColumnIndexName1(ByRef name As String) As listview_struct1
        For i As Integer = 0 To ListviewColumnIndexName1.Length - 1
            If ListviewColumnIndexName1(i).LavelName = name Then
                Return ListviewColumnIndexName1(i)
            End If
        Next
        Return New listview_struct1
    End Function
    ''' <summary>
    ''' Adds the .ttf files and then the .ttc files in d, then does the same for each direct
    ''' subfolder through BuildFileinfoArray, which does not go any deeper. Any exception, such as
    ''' an unreadable folder, ends the rest of this call quietly, and whatever was already added
    ''' stays in c.
    ''' </summary>
    Public Sub BuildFileinfoArray2(ByRef d As DirectoryInfo, ByRef c As ArrayList)

        Try
            Dim dirinfo As DirectoryInfo
            Dim fileinfos() As FileInfo
            fileinfos = d.GetFiles("*.ttf")
            Dim f1 As FileInfo
            For Each f1 In fileinfos
                c.Add(f1)
            Next
            fileinfos = d.GetFiles("*.ttc")
            For Each f1 In fileinfos
                c.Add(f1)
            Next

            For Each dirinfo In d.GetDirectories("*")
                BuildFileinfoArray(dirinfo, c)
            Next
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Adds only this folder's .ttf files followed by its .ttc files. An exception stops the call
    ''' quietly, and entries already added stay in c.
    ''' </summary>
    Public Sub BuildFileinfoArray(ByRef d As DirectoryInfo, ByRef c As ArrayList)

        Try
            Dim fileinfos() As FileInfo
            fileinfos = d.GetFiles("*.ttf")
            Dim f1 As FileInfo
            For Each f1 In fileinfos
                c.Add(f1)
            Next
            fileinfos = d.GetFiles("*.ttc")
            For Each f1 In fileinfos
                c.Add(f1)
            Next

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads an appSettings value from the .exe.config file next to the executable, so
    ''' ThisApplicationName must already be set. A missing file, malformed XML and a missing key all
    ''' return "", so callers cannot tell them apart.
    ''' </summary>
    Public Function xml_config_read(ByRef key As String) As String
        Dim xmlDoc As New System.Xml.XmlDocument()
        ' Clearing the resolver stops the loader from fetching any external resources the file
        ' refers to.
        xmlDoc.XmlResolver = Nothing
        Try
            'XMLファイルをロードする
            xmlDoc.Load(ThisApplicationName & ".exe.config")
            Return SearchXmlNode(xmlDoc, key)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The XPath starts with //, so it searches from the document root whatever node is passed. It
    ''' returns the value of the first add element whose key attribute matches exactly, or "" when
    ''' that element has no value attribute or nothing matches.
    ''' </summary>
    Private Function SearchXmlNode(ByVal xmlnode As System.Xml.XmlNode, ByVal key As String) As String
        Dim xnk As String = ""
        Dim xnv As String = ""
        For Each xn As System.Xml.XmlNode In xmlnode.SelectNodes("//configuration/appSettings/add")
            ' Both attributes are reset for each element so that values from an earlier element
            ' never carry over.
            xnk = "" : xnv = ""
            For Each r As System.Xml.XmlAttribute In xn.Attributes
                If r.Name = "key" Then
                    xnk = r.Value
                End If
                If r.Name = "value" Then
                    xnv = r.Value
                End If
            Next
            If xnk = key Then
                Return xnv
            End If
        Next
        Return ""

    End Function
    ''' <summary>
    ''' Rewrites the whole config file. It has no error handling, so a missing or malformed file, or
    ''' a failed save, throws to the caller.
    ''' </summary>
    Public Sub xml_config_save(ByRef key As String, ByRef val As String)
        Dim xmlDoc As New System.Xml.XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(ThisApplicationName & ".exe.config")
        If xml_config_update(xmlDoc, key, val) = False Then
            xml_config_append(xmlDoc, key, val)
        End If
        xmlDoc.Save(ThisApplicationName & ".exe.config")
        Return
    End Sub
    ''' <summary>
    ''' Requires an existing configuration/appSettings element, and adds the new add element as its
    ''' last child.
    ''' </summary>
    Private Sub xml_config_append(ByVal xmlnode As System.Xml.XmlNode, ByVal key As String, ByVal val As String)
        Dim xe As Xml.XmlElement
        Dim xn As System.Xml.XmlNode = xmlnode.SelectSingleNode("//configuration/appSettings")
        xe = xn.OwnerDocument.CreateElement("add")
        xe.SetAttribute("key", key)
        xe.SetAttribute("value", val)
        xn.AppendChild(xe)
    End Sub
    ''' <summary>
    ''' Returns True after setting the value attribute of the first add element whose key matches,
    ''' adding the attribute when that element has none.
    ''' Returns False when no element matches, so the caller appends one instead.
    ''' </summary>
    Private Function xml_config_update(ByVal xmlnode As System.Xml.XmlNode, ByVal key As String, ByVal val As String) As Boolean
        Dim xnk As String
        For Each xn As System.Xml.XmlNode In xmlnode.SelectNodes("//configuration/appSettings/add")
            For Each r As System.Xml.XmlAttribute In xn.Attributes
                If r.Name = "key" Then
                    xnk = r.Value
                End If
            Next
            If xnk = key Then
                CType(xn, Xml.XmlElement).SetAttribute("value", val)
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reads two bytes as a big-endian unsigned 16-bit value: bytes 1 and 2 give 1 * 256 + 2 = 258.
    ''' At end of stream it returns 0, even when the first byte has already been consumed.
    ''' </summary>
    Public Function ReadWbyte(ByRef r As BinaryReader) As Long
        Dim l As Long
        Try
            l = CLng(r.ReadByte) * 256 + CLng(r.ReadByte)
        Catch ex As System.IO.EndOfStreamException
            Return 0
        Catch ex As System.OverflowException
            Return 0
        End Try
        Return l
    End Function
    ''' <summary>
    ''' VB evaluates the left operand first, so the high word is read first: bytes 0, 1, 0, 2 give 1
    ''' * 65536 + 2 = 65538.
    ''' </summary>
    Public Function ReadWWbyte(ByRef r As BinaryReader) As Long
        Return ReadWbyte(r) * 65536 + ReadWbyte(r)
    End Function

    ''' <summary>
    ''' Expects text in the form "&lt;code page&gt;: &lt;name&gt;". It reports True when there is no
    ''' colon after the first character, when the part before it is not a whole number, or when the
    ''' code page cannot be obtained or used to decode a short fixed sample.
    ''' </summary>
    Public Function IsInvalidEncoding(ByVal s As String) As Boolean
        Dim r As Boolean = False
        Dim bc(3) As Byte
        bc(0) = 33 : bc(1) = 56 : bc(2) = 126 : bc(3) = 175
        Dim t As Int64
        Dim i2 As Integer = s.IndexOf(":"c)
        ' "abc" has no colon and ":abc" has its colon at position 0, so both report True.
        ' Otherwise the trimmed text before the colon must parse as a whole number.
        If i2 > 0 AndAlso Int64.TryParse(Trim(s.Substring(0, i2)), t) Then
        Else
            r = True
            Return r
        End If
        Try
            ' The decoded text is discarded; the call exists only to see whether it throws. A
            ' number too large for Integer makes CInt throw inside the Try, so that case also
            ' reports True.
            System.Text.Encoding.GetEncoding(CInt(t)).GetString(bc)
        Catch ex As Exception
            r = True
        End Try
        Return r

    End Function
    ''' <summary>
    ''' Converts between a Color and the text form "R,G,B". IsError reflects only the most recent
    ''' ParseRGB call.
    ''' </summary>
    Public Class Analize_RGB
        Private _IsError As Boolean
        Public ReadOnly Property IsError() As Boolean
            Get
                Return _IsError
            End Get
        End Property
        ''' <summary>
        ''' IsError is True only when the text does not split into exactly three comma-separated
        ''' fields, and the result is then black. For example, "1,2" gives black with IsError True,
        ''' while "a,b,c" gives black with IsError False because each field reads as 0.
        ''' </summary>
        Public Function ParseRGB(ByVal s As String) As Color
            _IsError = True
            Dim ss() As String = s.Split(","c)
            If ss.Length <> 3 Then
                Return Color.Black
            End If
            Dim r, g, b As Integer
            r = sng2byte(ss(0))
            g = sng2byte(ss(1))
            b = sng2byte(ss(2))
            _IsError = False
            ' This matches FormatRGB: "10,20,30" gives R=10, G=20, B=30 and writes back
            ' "10,20,30". A field outside 0 to 255 makes CByte throw.
            Return Color.FromArgb(CByte(r), CByte(g), CByte(b))
        End Function
        ''' <summary>
        ''' Alpha is not written, so parsing the text back always gives an opaque colour.
        ''' </summary>
        Public Function FormatRGB(ByVal col As Color) As String
            Dim s As String

            s = (col.R.ToString & ",")
            s = s & (col.G.ToString & ",")
            s = s & (col.B.ToString)
            Return s
        End Function
        ''' <summary>
        ''' Val reads the leading numeric part, so "12abc" gives 12 and "abc" gives 0. CInt rounds
        ''' halves to even, so "2.5" gives 2 and "3.5" gives 4. A value too large for Integer is
        ''' caught and gives 0.
        ''' </summary>
        Private Function sng2byte(ByVal s As String) As Integer
            Try
                Return CInt(Val(s))
            Catch
                Return 0
            End Try
        End Function

    End Class
    ''' <summary>
    ''' Wraps the folder browser nested inside FolderNameEditor. Inheriting from that editor is what
    ''' gives access to its nested FolderBrowser type.
    ''' </summary>
    Public Class BrowseFolder
        Inherits System.Windows.Forms.Design.FolderNameEditor
        Private fb As System.Windows.Forms.Design.FolderNameEditor.FolderBrowser

        Public Sub New()
            fb = New _
                System.Windows.Forms.Design.FolderNameEditor.FolderBrowser
        End Sub

        ''' <summary>
        ''' Opens the browser at the desktop with the RestrictToDomain style and returns the chosen
        ''' folder path, or "" when the dialog ends with any result other than OK.
        ''' </summary>
        Public Function BrowseDialog(ByVal description As String, _
        ByVal owner As System.Windows.Forms.Form) As String

            fb.Description = description
            fb.StartLocation = _
            System.Windows.Forms.Design.FolderNameEditor. _
            FolderBrowserFolder.Desktop
            fb.Style = _
            System.Windows.Forms.Design.FolderNameEditor. _
            FolderBrowserStyles.RestrictToDomain

            If fb.ShowDialog(owner) = _
            System.Windows.Forms.DialogResult.OK Then
                Return fb.DirectoryPath
            End If

            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Sorts list view items by the text of one subitem. Whether that text is compared as a number
    ''' or as a string is fixed when the comparer is created.
    ''' </summary>
    Public Class Compare_Basical
        Implements IComparer
        Dim col As Integer
        Dim _sortorder As Boolean
        Private _datatype As LvdataType
        ''' <summary>
        ''' Reads the column's header text and looks up its data type through
        ''' query_ListviewColumnIndexName1; a header that is not a known label gets _integer.
        ''' </summary>
        Public Sub New(ByRef lv As System.Windows.Forms.ListView, ByVal column As Integer, ByVal SortOrder As Boolean)
            col = column : _sortorder = SortOrder
            Dim s0 As String = lv.Columns(col).Text
            Dim l As MainModule.listview_struct1 = MainModule.query_ListviewColumnIndexName1(s0)
            _datatype = l.dataType
        End Sub
        Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim r As Integer = 0
            If Not TypeOf obj1 Is ListViewItem AndAlso Not TypeOf obj2 Is ListViewItem Then
                Return 0
            End If
            Dim lvi1 As String = CType(obj1, ListViewItem).SubItems(col).Text
            Dim lvi2 As String = CType(obj2, ListViewItem).SubItems(col).Text
            Dim p1 As Single
            Dim p2 As Single

            ' r counts how many of the two texts parse as positive numbers with thousands
            ' separators allowed. "1,234" and "56" both count, and then compare as 1234 against
            ' 56, giving 1. If the first parse throws, the second is not tried.
            If _datatype = LvdataType._integer Then
                Try
                    If Single.Parse(lvi1, System.Globalization.NumberStyles.AllowThousands) > 0 Then
                        r = 1
                    End If
                    If Single.Parse(lvi2, System.Globalization.NumberStyles.AllowThousands) > 0 Then
                        r = r + 1
                    End If
                Catch
                End Try

                If r = 2 Then
                    p1 = Single.Parse(lvi1, System.Globalization.NumberStyles.AllowThousands)
                    p2 = Single.Parse(lvi2, System.Globalization.NumberStyles.AllowThousands)
                    If p1 < p2 Then
                        r = -1
                    ElseIf p1 > p2 Then
                        r = 1
                    Else
                        r = 0
                    End If
                    GoTo ApplySortOrder
                End If

                ' This path is reached when either text is zero or did not parse above, and it
                ' uses VB's own string-to-Single conversion instead.
                p1 = CType(lvi1, Single)
                p2 = CType(lvi2, Single)
                If p1 < p2 Then
                    r = -1
                ElseIf p1 > p2 Then
                    r = 1
                Else
                    r = 0
                End If
                GoTo ApplySortOrder
            End If

            ' String.Compare uses the current culture and is case-sensitive.
            r = String.Compare(lvi1, lvi2)

' In a single-line If, both statements after Then belong to it. When _sortorder is False the sign
' is flipped, giving descending order, and the result is returned; otherwise the next line returns
' r unchanged.
ApplySortOrder: If Not _sortorder Then r = -r : Return r
            Return r
        End Function
    End Class

    ''' <summary>
    ''' Holds one font's naming record details: platform, encoding and language IDs, their
    ''' descriptions, and the decoded name strings.
    ''' </summary>
    Public Class FontPP
        Public Fontname As String = ""
        Public IsPickup As Boolean = True
        Public LineColorLevel As Integer
        Public LineColor As System.Drawing.Color = Drawing.Color.Black
        Public Platform As Integer = 0
        Public Encoding As Integer = 0
        Public LanguageID As Integer = 0
        Public Filesize As Integer = 0
        Public PlatformDescription As String = ""
        Public LanguageDescription As String = ""
        Public FontVersion As String = ""
        Public TTFOrder As Integer = 0
        '--- 以下TrueTypeのPlatformの数だけ
        Public Copyright As String = ""
        Public Family As String = "" '1
        Public SubFamily As String = "" '2
        Public Identifier As String = "" '3
        Public FullName As String = "" '4
        Public Version As String = "" '5
        Public PostscriptName As String = "" '6
        Public Trademark As String = "" '7
        Public Manufacturer As String = "" '8
        Public Designer As String = "" '9
        Public Description As String = "" '10
        Public VendorURL As String = "" '11
        Public DesignerURL As String = "" '12
        Public Lisence As String = "" '13
        Public LisenceURL As String = "" '14
        Public Reserved As String = "" '15
        Public PreferredFamily As String = "" '16
        Public PreferredSubFamily As String = "" '17
        Public CompatibleFull As String = "" '18
        Public SampleText As String = "" '19
        Public PostscriptCID As String = "" '20

        ''' <summary>
        ''' Maps a column label to this font's text for that column, and returns "" for any label
        ''' not listed.
        ''' </summary>
        Public Function query_name1(ByRef name As String) As String
            Dim r As String = ""
            Select Case name
                Case FPPC_ファイル名
                    r = Fontname
                Case FPPC_ファイルサイズ
                    ' The trailing 0 in the format keeps a zero size as "0", while 1234567 becomes
                    ' "1,234,567".
                    r = Format(Filesize, "###,###,###,##0")
                Case FPPC_TTF_Version
                    r = FontVersion
                Case FPPC_Platform情報
                    r = PlatformDescription
                Case FPPC_言語情報
                    r = LanguageDescription
                Case FPPC_Platform
                    r = Platform.ToString
                Case FPPC_Encoding
                    r = Encoding.ToString
                Case FPPC_ロケール
                    r = LanguageID.ToString
                Case FPPC_Copyright
                    r = Copyright
                Case FPPC_Family
                    r = Family
                Case FPPC_SubFamily
                    r = SubFamily
                Case FPPC_Identifier
                    r = Identifier
                Case FPPC_FullName
                    r = FullName
                Case FPPC_Version
                    r = Version
                Case FPPC_PostscriptName
                    r = PostscriptName
                Case FPPC_Trademark
                    r = Trademark
                Case FPPC_Manufacturer
                    r = Manufacturer
                Case FPPC_Designer
                    r = Designer
                Case FPPC_Description
                    r = Description
                Case FPPC_VendorURL
                    r = VendorURL
                Case FPPC_DesignerURL
                    r = DesignerURL
                Case FPPC_Lisence
                    r = Lisence
                Case FPPC_LisenceURL
                    r = LisenceURL
                Case FPPC_Reserved
                    r = Reserved
                Case FPPC_PreferredFamily
                    r = PreferredFamily
                Case FPPC_PreferredSubFamily
                    r = PreferredSubFamily
                Case FPPC_CompatibleFull
                    r = CompatibleFull
                Case FPPC_SampleText
                    r = SampleText
                Case FPPC_PostscriptCID
                    r = PostscriptCID

            End Select
            Return r
        End Function

        ''' <summary>
        ''' Platform and encoding IDs come from the font naming records. Mac encodings are looked up
        ''' in MACSpcList, so init_tables must have run first.
        ''' </summary>
        Public Sub set_PlatformDescription()
            Dim s As String
            Dim i As Integer
            ' Builds the text from the platform ID and then the encoding ID. For example, platform
            ' 3 with encoding 1 gives "MS/Unicode BMP only".
            If Me.Platform = 0 Then
                Select Case Me.Encoding
                    Case 0
                        s = "Unicode 1.0"
                    Case 1
                        s = "Unicode 1.1"
                    Case 2
                        s = "ISO 10646:1993"
                    Case 3
                        s = "Unicode 2.0 (BMP only)"
                    Case 4
                        s = "Unicode 2.0 (full repertoire)"
                    Case Else
                        s = "?? Invalid Unicode Encoding"
                End Select

            ElseIf Me.Platform = 1 Then
                i = CodeSearch(MACSpcList, Me.Encoding)
                If i < 0 Then
                    s = ("??Invalid Mac specific encoding ID")
                Else
                    s = ("Mac/" + MACSpcList(i).name)
                End If
            ElseIf Me.Platform = 2 Then
                Select Case Me.Encoding
                    Case 0
                        s = "7-Bits ASCII"
                    Case 1
                        s = "ISO 10646"
                    Case 2
                        s = "ISO 8859-1"
                    Case Else
                        s = "?? Invalid Unicode Encoding"
                End Select

            ElseIf Me.Platform = 3 Then
                Select Case Me.Encoding
                    Case 0
                        s = "Symbol"
                    Case 1
                        s = "Unicode BMP only"
                    Case 2
                        s = "ShiftJIS"
                    Case 3
                        s = "PRC"
                    Case 4
                        s = "Big5"
                    Case 5
                        s = "Wansung"
                    Case 6
                        s = "Johab"
                    Case 7
                        s = FPPC_Reserved
                    Case 8
                        s = FPPC_Reserved
                    Case 9
                        s = FPPC_Reserved
                    Case 10
                        s = "Unicode full repertoire"
                    Case Else
                        s = "??Invalid MS specific encoding ID"
                End Select
                ' The prefix is added to every platform 3 result, so encoding 12 gives
                ' "MS/??Invalid MS specific encoding ID".
                s = "MS/" & s
            ElseIf Me.Platform = 4 Then
                ' For platform 4, any encoding from 0 to 255 gets the same description.
                If Me.Encoding >= 0 AndAlso Me.Encoding <= 255 Then
                    s = "OTF Windows NT Compatibility mapping"
                Else
                    s = "??Invalid custom encoding"
                End If
            Else
                s = "??Invalid Platform"
            End If
            Me.PlatformDescription = s
            Exit Sub
        End Sub
        ''' <summary>
        ''' Only platforms 1 and 3 get a language name, looked up in MACLangList and MSLangList,
        ''' which init_tables fills. Every other platform gets "", and an unknown ID gets an
        ''' invalid-ID marker.
        ''' </summary>
        Public Sub set_LanguageDescription()
            Dim s As String
            Dim i As Integer
            If Me.Platform = 0 Then
                s = ""
            ElseIf Me.Platform = 1 Then
                i = CodeSearch(MACLangList, Me.LanguageID)
                If i < 0 Then
                    s = ("??Invalid Language ID")
                Else
                    s = (MACLangList(i).name)
                End If
            ElseIf Me.Platform = 2 Then
                s = ""
            ElseIf Me.Platform = 3 Then
                i = CodeSearch(MSLangList, Me.LanguageID)
                If i < 0 Then
                    s = ("??Invalid Language ID")
                Else
                    s = (MSLangList(i).name)
                End If
            ElseIf Me.Platform = 4 Then
                s = ""
            Else
                s = ""
            End If
            Me.LanguageDescription = s
        End Sub
        ''' <summary>
        ''' Strips NUL characters from both ends before storing, so "Abc" followed by Chr(0) becomes
        ''' "Abc". A code outside 0 to 20 is ignored, and the ByRef string is left unchanged.
        ''' </summary>
        Public Sub SetPropertyName(ByVal code As Integer, ByRef s As String)
            Dim s9 As String
            s9 = s.Trim(Chr(0))
            Select Case code
                Case 0
                    Me.Copyright = s9

                Case 1
                    Me.Family = s9
                Case 2
                    Me.SubFamily = s9

                Case 3
                    Me.Identifier = s9

                Case 4
                    Me.FullName = s9

                Case 5
                    Me.Version = s9

                Case 6
                    Me.PostscriptName = s9

                Case 7
                    Me.Trademark = s9

                Case 8
                    Me.Manufacturer = s9

                Case 9
                    Me.Designer = s9

                Case 10
                    Me.Description = s9

                Case 11
                    Me.VendorURL = s9

                Case 12
                    Me.DesignerURL = s9

                Case 13
                    Me.Lisence = s9

                Case 14
                    Me.LisenceURL = s9

                Case 15
                    Me.Reserved = s9

                Case 16
                    Me.PreferredFamily = s9

                Case 17
                    Me.PreferredSubFamily = s9

                Case 18
                    Me.CompatibleFull = s9

                Case 19
                    Me.SampleText = s9

                Case 20
                    Me.PostscriptCID = s9

            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Turns the DataGrid into a checklist. The current cell is always held in column 2, a click in
    ''' column 1 toggles that row's Boolean in dt1, a click in column 0 does nothing, and columns
    ''' cannot be resized.
    ''' </summary>
    Public Class DataGridEx
        Inherits DataGrid

        Private Const ChangableColumn As Integer = 2

        '表示を処理するDataTable
        Public dt1 As DataTable

        ''' <summary>
        ''' Whenever the current cell moves, it is put back on the same row in column 2.
        ''' </summary>
        Private Sub DataGridEx_CurrentCellChanged( _
            ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.CurrentCellChanged
            '現在のセルをDataGridEx.ChangableColumnに強制的に移動
            Me.CurrentCell = _
                New DataGridCell(Me.CurrentCell.RowNumber, ChangableColumn)
        End Sub
        ''' <summary>
        ''' Together with OnMouseDown, skipping the base handler over a column border keeps the grid
        ''' from starting or tracking a column resize.
        ''' </summary>
        Protected Overrides Sub OnMouseMove( _
                ByVal e As System.Windows.Forms.MouseEventArgs)
            'セパレータの上か調べる
            If Me.HitTest(New Point(e.X, e.Y)).Type = _
                    DataGrid.HitTestType.ColumnResize Then
                'セパレータの上の場合は何もしない
            Else
                'セパレータの上でない場合は通常の処理
                MyBase.OnMouseMove(e)
            End If
        End Sub

        Protected Overrides Sub OnMouseDown( _
                ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim hti As DataGrid.HitTestInfo
            hti = Me.HitTest(New Point(e.X, e.Y))
            'セパレータの上か調べる
            If hti.Type = DataGrid.HitTestType.ColumnResize Then
                'セパレータの上の場合は何もしない
            Else
                ' The toggle writes straight into dt1 using the hit row number, so dt1 must be
                ' assigned and its row order must match the grid's. The base handler is skipped,
                ' so the grid does not process the click itself.
                If hti.Type = DataGrid.HitTestType.Cell Then
                    If hti.Column = 1 Then
                        Dim tmpbool As Boolean
                        tmpbool = CType(dt1.Rows(hti.Row)(1), Boolean)
                        tmpbool = Not tmpbool
                        dt1.Rows(hti.Row)(1) = tmpbool
                        DataGridEx_CurrentCellChanged(Nothing, Nothing)
                        Me.Invalidate()
                        Return
                    ElseIf hti.Column = 0 Then
                        Return
                    End If
                End If
                'セパレータの上でない場合は通常の処理
                MyBase.OnMouseDown(e)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A list view item that also keeps its position in FontProperty, so the item can be traced
    ''' back to its FontPP.
    ''' </summary>
    Public Class MyListViewItem
        Inherits System.Windows.Forms.ListViewItem

        Public FPIndex As Integer ' FontPPがfontPropertyの添数

        ''' <summary>
        ''' Stays -1 until an image index is assigned.
        ''' </summary>
        Public PictureIndex As Integer = -1

    End Class

End Module
