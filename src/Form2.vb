''' <summary>
''' Shows two checkable lists of language codes, one for MSLangList and one for MACLangList, and
''' saves the checked codes as comma-separated filters in config0. Each list's item i must stay
''' aligned with element i of its array, because check states are read and written by index. That is
''' why Load sorts the arrays before building the lists, and why the sort buttons rebuild the lists
''' after re-sorting. The buttons check all items, clear all items, check only fixed codes, or
''' toggle the sort order, and the sort order is stored back in config0. OK writes both filters and
''' sets result to 0, while Cancel leaves result at 1.
''' </summary>
Public Class Form2

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

#End Region

    ''' <summary>
    ''' Set to 0 by OK; it stays 1 after Cancel or the close box, so the caller can tell whether
    ''' the filters were saved.
    ''' </summary>
    Public result As Integer = 1

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SortKey As String
        ' The arrays are sorted here, before LoadMSLangList and LoadMacLangList run, so that list
        ' positions follow the same order as the arrays. Each button's caption names the order it
        ' will switch to, not the current one.
        SortKey = config0.MSSortKey
        Select Case SortKey
            Case "name"
                Button10.Text = "コード順でソート"
                Array.Sort(MSLangList, New CodeAndList.CompareByName)
            Case Else
                Button10.Text = "名前順でソート"
                Array.Sort(MSLangList, New CodeAndList.CompareByCode)
        End Select
        SortKey = config0.MacSortKey
        Select Case SortKey
            Case "name"
                Button9.Text = "コード順でソート"
                Array.Sort(MACLangList, New CodeAndList.CompareByName)
            Case Else
                Button9.Text = "名前順でソート"
                Array.Sort(MACLangList, New CodeAndList.CompareByCode)
        End Select
        LoadMSLangList()
        LoadMacLangList()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        With checkedListBox1
            ' Clearing the selection first means no item stays highlighted while the checks
            ' change. The other select and clear buttons do the same.
            .SelectedIndex = -1
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim i As Integer
        With checkedListBox2
            .SelectedIndex = -1
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button2.Click
        Dim i As Integer
        With checkedListBox1
            .SelectedIndex = -1
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        With checkedListBox2
            .SelectedIndex = -1
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        With checkedListBox1
            Dim c As Integer
            .SelectedIndex = -1
            For i = 0 To .Items.Count - 1
                ' This only works because the list was built from MSLangList in the same order, so
                ' item i shows element i. Only the codes &H11 and &H411 end up checked, and every
                ' other item is unchecked.
                c = MSLangList(i).code
                If c = &H11 Or c = &H411 Then
                    .SetItemChecked(i, True)
                Else
                    .SetItemChecked(i, False)
                End If
            Next
        End With
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i As Integer
        With checkedListBox2
            Dim c As Integer
            .SelectedIndex = -1
            For i = 0 To .Items.Count - 1
                ' Same index alignment with MACLangList. Only code &HB stays checked.
                c = MACLangList(i).code
                If c = &HB Then
                    .SetItemChecked(i, True)
                Else
                    .SetItemChecked(i, False)
                End If
            Next
        End With
    End Sub
    Private Sub button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' result is reset to 1 even if it was already 1, so pressing Cancel never reports the
        ' filters as saved.
        result = 1
        Me.Close()
    End Sub

    Private Sub button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim tmp As String
        Dim i As Object
        Dim itm As Integer
        tmp = ""
        ' CheckedItems are visited in list order, so the filter follows the current sort order.
        ' For example, if codes 17 and 1041 are checked, tmp becomes "17,1041," and the trailing
        ' comma is then cut off. If nothing is checked, the filter is saved as an empty string.
        For Each i In Me.checkedListBox1.CheckedItems
            ' IndexOf maps the displayed string back to its position, which is also the index into
            ' MSLangList.
            itm = Me.checkedListBox1.Items.IndexOf(i)
            tmp = tmp + MSLangList(itm).code.ToString & ","
        Next
        If tmp.EndsWith(",") Then tmp = tmp.Substring(0, tmp.Length - 1)
        config0.MSLangFilter = tmp

        tmp = ""
        For Each i In Me.checkedListBox2.CheckedItems
            itm = Me.checkedListBox2.Items.IndexOf(i)
            tmp = tmp + MACLangList(itm).code.ToString & ","
        Next
        If tmp.EndsWith(",") Then tmp = tmp.Substring(0, tmp.Length - 1)
        config0.MacLangFilter = tmp

        result = 0
        Me.Close()
    End Sub

    Sub LoadMSLangList()
        Dim i As Integer
        Dim ss As String
        With checkedListBox1
            .Items.Clear()
            For i = 0 To MSLangList.Length - 1
                ' The code is padded with six spaces and then the last 6 characters are kept, so
                ' the labels line up. For example, 1041 gives " 1041:" and 17 gives "   17:".
                ss = String.Format("      {0:#####0}:", MSLangList(i).code)
                ss = Microsoft.VisualBasic.Right(ss, 6)
                .Items.Add(ss & MSLangList(i).name)
            Next
        End With

        ' The saved filter is split on commas. CInt throws if an entry is not numeric. Codes for
        ' which CodeSearch returns a negative value are skipped, and an empty filter leaves every
        ' item unchecked.
        ss = config0.MSLangFilter
        Dim s1() As String
        If ss <> "" Then
            s1 = ss.Split(","c)
        Else
            s1 = Nothing
        End If
        With checkedListBox1
            If Not s1 Is Nothing Then
                For i = 0 To .Items.Count - 1
                    ' Every item is unchecked first, so only the codes in the filter end up
                    ' checked.
                    .SetItemChecked(i, False)
                Next
                For i = 0 To s1.Length - 1
                    Dim t As Integer = MainModule.CodeSearch(MSLangList, CInt(s1(i)))
                    If t >= 0 Then
                        .SetItemChecked(t, True)
                    End If
                Next
            Else
                For i = 0 To .Items.Count - 1
                    .SetItemChecked(i, False)
                Next
            End If
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same as LoadMSLangList for the Macintosh list.
    ''' </summary>
    Sub LoadMacLangList()
        Dim i As Integer
        Dim ss As String
        With checkedListBox2
            .Items.Clear()
            For i = 0 To MACLangList.Length - 1
                ss = String.Format("      {0:#####0}:", MACLangList(i).code)
                ' The width here is 4 instead of 6, so code 11 becomes " 11:".
                ss = Microsoft.VisualBasic.Right(ss, 4)
                .Items.Add(ss & MACLangList(i).name)
            Next
        End With

        ss = config0.MacLangFilter
        Dim s1() As String
        If ss <> "" Then
            s1 = ss.Split(","c)
        Else
            s1 = Nothing
        End If
        With checkedListBox2
            If Not s1 Is Nothing Then
                For i = 0 To .Items.Count - 1
                    .SetItemChecked(i, False)
                Next
                For i = 0 To s1.Length - 1
                    Dim t As Integer = MainModule.CodeSearch(MACLangList, CInt(s1(i)))
                    If t >= 0 Then
                        .SetItemChecked(t, True)
                    End If
                Next
            Else
                For i = 0 To .Items.Count - 1
                    .SetItemChecked(i, False)
                Next
            End If
            .Refresh()
        End With

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim i As Integer
        Dim s As String
        With checkedListBox1
            For i = 0 To MSLangList.Length - 1
                ' The check states are copied into the array elements before sorting, because
                ' sorting moves the elements and clearing the list would lose its checks. The
                ' states are put back onto the rebuilt items below. Any state other than 0
                ' (unchecked), including indeterminate, counts as checked.
                MSLangList(i).ischecked = (.GetItemCheckState(i) <> 0)
            Next
            s = config0.MSSortKey
            ' This toggles the order. A key of "name" switches to code order, and any other value,
            ' including empty, switches to name order. The new key is written to config0 so the
            ' next Load uses it.
            Select Case s
                Case "name" ' 名前でソートしているとき
                    Array.Sort(MSLangList, New CodeAndList.CompareByCode)
                    s = "code"
                    Button10.Text = "名前順でソート"
                Case Else ' コードでソートしているとき
                    Array.Sort(MSLangList, New CodeAndList.CompareByName)
                    s = "name"
                    Button10.Text = "コード順でソート"
            End Select
            config0.MSSortKey = s
            .Items.Clear()
            For i = 0 To MSLangList.Length - 1
                s = String.Format("      {0:#####0}:", MSLangList(i).code)
                s = Microsoft.VisualBasic.Right(s, 6)
                .Items.Add(s & MSLangList(i).name)
                ' Because item i has just been added from element i, its saved ischecked value
                ' lands on the same entry after the sort.
                .SetItemChecked(i, MSLangList(i).ischecked)
            Next
            .Refresh()
        End With
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim i As Integer
        Dim s As String
        With checkedListBox2
            For i = 0 To MACLangList.Length - 1
                ' Same capture and restore of checks as Button10_Click, here for MACLangList and
                ' checkedListBox2.
                MACLangList(i).ischecked = (.GetItemCheckState(i) <> 0)
            Next
            s = config0.MacSortKey
            Select Case s
                Case "name" ' 名前でソートしているとき
                    Array.Sort(MACLangList, New CodeAndList.CompareByCode)
                    s = "code"
                    Button9.Text = "名前順でソート"
                Case Else ' コードでソートしているとき
                    Array.Sort(MACLangList, New CodeAndList.CompareByName)
                    s = "name"
                    Button9.Text = "コード順でソート"
            End Select
            config0.MacSortKey = s
            .Items.Clear()
            For i = 0 To MACLangList.Length - 1
                s = String.Format("      {0:####0}:", MACLangList(i).code)
                ' The label is cut to the same 4-character prefix used by LoadMacLangList, so the
                ' labels keep the same width after re-sorting.
                s = Microsoft.VisualBasic.Right(s, 4)
                .Items.Add(s & MACLangList(i).name)
                .SetItemChecked(i, MACLangList(i).ischecked)
            Next
            .Refresh()
        End With
    End Sub
End Class
