' Dialog that turns the chosen CSV output options into integer codes and a flag, read through
' read-only properties after the form closes. The constructor starts every code at 0; Button1
' stores the current choices and closes, while Button2 closes without storing, so the caller sees
' the earlier values.
Option Strict On

Public Class makecsv

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        _separator = 0
        _kuohao = 0
        _encoding = 0
        _isOutputTables = CheckBox1.Checked

    End Sub

    ''' <summary>
    ''' Codes run 0 to 3; the fourth radio button, or none checked, gives 3.
    ''' </summary>
    Private _separator As Integer
    Private _kuohao As Integer
    Private _encoding As Integer
    Private _isOutputTables As Boolean

    Public ReadOnly Property separator() As Integer
        Get
            Return _separator
        End Get
    End Property

    Public ReadOnly Property kuohao() As Integer
        Get
            Return _kuohao
        End Get
    End Property

    Public ReadOnly Property encoding() As Integer
        Get
            Return _encoding
        End Get
    End Property

    Public ReadOnly Property isOutputTables() As Boolean
        Get
            Return _isOutputTables
        End Get
    End Property

    ''' <summary>
    ''' Any unmatched case falls to the group's last code: RB21 unchecked gives _kuohao 1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If RB11.Checked = True Then
            _separator = 0
        ElseIf RB12.Checked = True Then
            _separator = 1
        ElseIf RB13.Checked = True Then
            _separator = 2
        Else
            _separator = 3
        End If

        If RB21.Checked = True Then
            _kuohao = 0
        Else
            _kuohao = 1
        End If

        If RB31.Checked = True Then
            _encoding = 0
        Else
            _encoding = 1
        End If
        _isOutputTables = CheckBox1.Checked

        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Fields keep their constructor or earlier Button1 values.
        Me.Close()
    End Sub
End Class
