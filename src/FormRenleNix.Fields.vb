Partial Public Class FormRenleNix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ボタンの種類
    ''' </summary>
    ''' <remarks></remarks>
    Private _ButtonType As Integer = 3

    ''' <summary>
    ''' 色の種類
    ''' </summary>
    ''' <remarks></remarks>
    Private _ColorType As Integer = 0

    Private _ForeColor As Color = Color.Black

    Private _ButtonColor As Color = Color.LightGray

    Private _PressColor As Color = Color.DarkGray

    Private _ShiftStatus As Boolean = False

    Private _CtrlStatus As Boolean = False

    Private _AltStatus As Boolean = False

    ''' <summary>
    ''' キーボードボタン定義
    ''' </summary>
    ''' <remarks></remarks>
    Dim _Buttons(9, 16) As KeyPadButton

    ''' <summary>
    ''' ボタン押し音が鳴るかどうかを参照する
    ''' </summary>
    ''' <remarks></remarks>
    Dim _KeySound As Boolean = False

    Private _PreKanji As Int32 = -1

    Private _LWinStatus As Boolean = False

    ''' <summary>
    ''' Starts True, so SC_MOVE passes through until this is cleared.
    ''' </summary>
    Private _Move As Boolean = True

    ''' <summary>
    ''' キーボードを上下どちらに表示するか
    ''' </summary>
    ''' <remarks></remarks>
    Private _TopBottomFg As Boolean = False

    ''' <summary>
    ''' 背景の種類
    ''' </summary>
    ''' <remarks></remarks>
    Private _BackType As Integer = 0

#Region " *** 各ボタンの位置とサイズを指定する列定義 *** "
    ''' <summary>
    ''' 各ボタンの位置とサイズを指定する列定義
    ''' </summary>
    ''' <remarks></remarks>
    Dim _ColSize(,) As Single _
        = {{40, 13, 40, 40, 40, 40, 13, 40, 40, 40, 40, 14, 40, 40, 40, 40}, _
           {40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 0}, _
           {60, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 60, 0, 0}, _
           {80, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 0, 0}, _
           {100, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 40, 0, 0, 0}, _
           {60, 45, 45, 60, 100, 60, 45, 45, 45, 45, 40, 0, 0, 0, 0, 0}}
#End Region

    ''' <summary>
    ''' 各コントロールのサイズを保持するテーブル
    ''' </summary>
    ''' <remarks></remarks>
    Dim _ControlRectangle As Hashtable = New Hashtable

    ''' <summary>
    ''' 各コントロールのフォントを保持するテーブル
    ''' </summary>
    ''' <remarks></remarks>
    Dim _ControlFont As Hashtable = New Hashtable

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " *** フォームの移動を禁止 *** "

    ''' <summary>
    ''' フォームの移動を禁止（Ｗｉｎｄｏｗｓ以降でないと機能しない）
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        'WM_MOUSEACTIVATEメッセージの場合
        If m.Msg = &H21 Then
            'アクティブにしない（MA_NOACTIVATE）
            m.Result = CType(3, IntPtr)
            ' Returning before the default handler keeps the window inactive, so focus and
            ' keystrokes stay with the other program.
            Return
        End If

        'WM_SYSCOMMANDメッセージの場合
        If (m.Msg = &H112) Then
            'wParamのコマンドで場合分け（SC_MOVE）
            If (m.WParam.ToInt32 And &HFFF0) = &HF010 Then
                ' The low four bits of wParam are used by the system, hence the mask. Moving is
                ' refused only while _Move is False.
                If Not _Move Then
                    'ウィンドウの移動を禁止する
                    m.Result = IntPtr.Zero
                    Return
                End If
            End If
        End If

        'WM_NCLBUTTONDBLCLKメッセージの場合、上下の表示位置を切り替える
        If m.Msg = &HA3 Then
            _TopBottomFg = Not _TopBottomFg
            If (_TopBottomFg) Then
                Me.Top = 0
            Else
                ' The bottom edge meets the primary screen's full height. For example, a 1080-high
                ' screen and a 300-tall form give Top 780.
                Me.Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height
            End If
            m.Result = IntPtr.Zero
            ' Skipping the default handler stops the usual maximize on caption double-click.
            ' Because the body counts as caption, a double-click there also toggles the position.
            Return
        End If

        ' Default processing must run first. The hit-test check below reads its result and turns a
        ' client-area hit (1) into a caption hit (2), which lets the body drag the window.
        MyBase.WndProc(m)

        'WM_NCHITTESTメッセージでクライアント領域の場合
        If (m.Msg = &H84) And (m.Result.ToInt32 = 1) Then
            'タイトルバー上にあるとみなす
            m.Result = CType(2, IntPtr)
        End If

    End Sub

#End Region

End Class
