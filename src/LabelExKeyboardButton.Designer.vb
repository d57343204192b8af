Partial Class LabelExKeyboardButton
    Inherits System.Windows.Forms.Label

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows フォーム デザイナ サポートに必要です。
        If Not (container Is Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '次によく使われるそのほかの初期化用引数を追加します。
        Me.AutoSize = False
        Me.Size = New System.Drawing.Size(150, 50)
        Me.Style = StyleEnum.StyleNormal
        Me.ButtonColor = Color.Gray
        Me.PressColor = Color.DimGray
        SetStyle(ControlStyles.StandardDoubleClick, False)
        'ダブルバッファリングを有効にする
        Me.DoubleBuffered = True

    End Sub

    'コンポーネントは、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '注意: 以下のプロシージャは、Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

End Class
