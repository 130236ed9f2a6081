''' <summary>
''' One labelled entry row for a connection-string placeholder on the login form. Caption sets the
''' label and turns input masking on or off, ItemBUFF keeps the raw placeholder text used for
''' substitution, and ValueString reads and writes the trimmed entry.
''' </summary>
Public Class uctItemLine

    '■変数定義
    Private m_strItemBUFF As String

    'キャプションのセット/取得
    Friend Property Caption() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal Value As String)
            lblCaption.Text = Value
            'パスワードの一致が無理だったので全部に対応するため
            'っていうか気分的なものなんだけど・・
            Dim strCheck As String = StrConv(Value.Trim.ToUpper, vbWide)
            If strCheck = "パスワード" OrElse strCheck = "ＰＡＳＳＷＯＲＤ" Then
                txtValue.PasswordChar = "*"c
            Else
                ' ChrW(0) switches masking off, so a row renamed away from a password caption
                ' shows its text again.
                txtValue.PasswordChar = ChrW(0)
            End If
        End Set
    End Property

    '置換文字列のパラメータスペースのセット/取得
    Friend Property ItemBUFF() As String
        Get
            Return m_strItemBUFF
        End Get
        Set(ByVal Value As String)
            m_strItemBUFF = Value
        End Set
    End Property

    Friend Property ValueString() As String
        Get
            ' Trimmed when read as well as when written, so a value typed with spaces around it is
            ' returned without them.
            Return txtValue.Text.Trim
        End Get
        Set(ByVal Value As String)
            txtValue.Text = Value.Trim
        End Set
    End Property

    Private Sub uctItemLine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
End Class
