''' <summary>
''' Dialog that shows one row's name strings decoded in another encoding; OK makes that decoding
''' the one in use.
''' </summary>
Public Class ChangeEncoding

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' The row whose strings are shown, and the key its FPstring entries carry; the caller sets
    ''' both before showing the dialog.
    ''' </summary>
    Friend fp As MainModule.FontPP
    Public key As String

    Private Sub ChangeEncoding_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange(New Object() {"標準", "UTF-7", "UTF-8", "UTF-16BE", "UTF-16LE", "ANSI", "ASCII"})
        For Each s As String In EncodeNum
            If Not IsInvalidEncoding(s) Then
                ComboBox1.Items.Add(s)
            End If
        Next
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The string in the encoding chosen in ComboBox1; a code page entry is decoded into s_Custom.
    ''' </summary>
    Private Function Decoded(ByRef es As FontPP_EncodedStr) As String
        Select Case ComboBox1.SelectedIndex
            Case 0
                Return es.standard
            Case 1
                Return es.s_UTF7
            Case 2
                Return es.s_UTF8
            Case 3
                Return es.s_UTFBig
            Case 4
                Return es.s_UTFLittle
            Case 5
                Return es.s_ANSI
            Case 6
                Return es.s_ASCII
        End Select
        Dim s As String = CStr(ComboBox1.SelectedItem)
        es.s_Custom = System.Text.Encoding.GetEncoding(CInt(s.Substring(0, s.IndexOf(":"c)))).GetString(es.bc)
        Return es.s_Custom
    End Function

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ListBox1.Items.Clear()
        For i As Integer = 0 To FPstring.Count - 1
            Dim es As FontPP_EncodedStr = CType(FPstring(i), FontPP_EncodedStr)
            If es.key = key Then
                ListBox1.Items.Add(es.NameID & ": " & Decoded(es))
                FPstring(i) = es
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps the chosen decoding in common and sets it on the row's FontPP.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For i As Integer = 0 To FPstring.Count - 1
            Dim es As FontPP_EncodedStr = CType(FPstring(i), FontPP_EncodedStr)
            If es.key = key Then
                es.common = Decoded(es)
                FPstring(i) = es
                fp.SetPropertyName(es.NameID, es.common)
            End If
        Next
    End Sub
End Class
