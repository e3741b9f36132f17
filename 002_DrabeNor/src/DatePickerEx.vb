' A date-entry user control that pairs a masked text box with a narrow button. The button opens a
' calendar form just below the box. Edits to the box, whether typed, set through Text or Value, or
' written by that calendar form, pass through mskTextBox_TextChanged. That handler raises
' TextChanged for every edit and ValueChanged only for valid dates. The Validating handler keeps
' focus in the control while the text is neither blank nor a valid date, or is a date outside
' MinDate to MaxDate. The Format setter keeps the mask and the output format string in step.
Imports System.ComponentModel

Public Class DatePickerEx
    ''-----------------------------------
    ''値が変更されたら発生する
    ''テキストボックスの値が直接変更された時も発生するが
    ''内部でボタン(カレンダー)選択したタイミングでも呼ばれる
    Public Event ValueChanged As EventHandler

    ''-----------------------------------
    ''テキストボックスの内容(表示値)が変更されたら発生する
    ''つまり、直接入力、ボタン選択など
    Public Event TextChanged As EventHandler

    ''-----------------------------------
    ''フォーマット ･･････ Access97のDateFormat引数を参照
    Private _format As Integer = formatString.JAPAN

    ''-----------------------------------
    ''カレンダーから選択するためのテキストボックスの保持に使用
    Private sCalDateValue As String = ""

    ''-----------------------------------
    ''ボタン部の幅を設定
    Private _ButtomWidth As Integer = 12

    ''-----------------------------------
    ''月選択モード用メンバ変数
    Private _MonthSelectMode As Boolean = False

    ''-----------------------------------
    ''本コントロールで使用する最小日付
    Private _MinDate As String = "1900/01/01"
    ''-----------------------------------
    ''本コントロールで使用する最大日付
    Private _MaxDate As String = "2078/12/31"

    ''-----------------------------------
    ''コントロールの日付書式
    Private sDateFormat As String = "yyyy/MM/dd"

    Public Enum formatString
        ''-----------------------------------
        ''文字列書式 米国 月/日/年
        US = 101

        ''-----------------------------------
        ''文字列書式 日本 年/月/日 長い形式
        JAPAN = 111

        ''-----------------------------------
        ''文字列書式 日本 年/月/日 短い形式(年月日の構成文字が取れます)
        JP_SHORT = 121
    End Enum

    ''-----------------------------------
    ''コンストラクタ
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要なります。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を行なってください。

        ' IMEを使用しない
        Me.ImeMode = Windows.Forms.ImeMode.Disable

    End Sub

#Region "PhotoReplaceFromEX"
    ''-----------------------------------
    ''ボタンイベント:カレンダー表示
    ''日付操作方法がほかと違う
    Private Sub btnViewCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCal.Click
        ' A text that is not a valid date skips the range check below, so the calendar still opens
        ' for a blank or partly typed box.
        Dim dt As DateTime
        If (IsDate(mskTextBox.Text)) Then
            dt = CType(mskTextBox.Text, DateTime)
            ' The MinDate and MaxDate strings are converted to dates for this comparison, so they
            ' must be parseable date text.
            If (dt < _MinDate) Or (dt > _MaxDate) Then
                MessageBox.Show("日付は、1900/01/01～2078/12/31の間で指定してください。" & vbCrLf & "この範囲外では正しく日付が判定できない事があります。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        Dim cform As CalendarForm = Nothing
        Dim pos As New Point(0, 0)

        ' The calendar form receives the text box itself along with the format and limits. Those
        ' values are read when the button is clicked, so later property changes affect only the
        ' next opening.
        cform = New CalendarForm(mskTextBox, _format, _MinDate, _MaxDate)
        cform.StartPosition = FormStartPosition.Manual
        ' PointToScreen gives the screen position of the box's top-left corner. Adding the box
        ' height places the calendar directly under the text.
        cform.Location = New Point(mskTextBox.PointToScreen(pos).X, mskTextBox.PointToScreen(pos).Y + mskTextBox.Height)
        ' Saves the text as it was when the calendar opened. mskTextBox_TextChanged raises no
        ' ValueChanged if the next change leaves the text equal to this saved value, and then
        ' clears it.
        sCalDateValue = mskTextBox.Text
        ' This is set after construction and before Show so the form starts in the right mode.
        ' Show is not modal, so this handler returns while the calendar stays open.
        cform.MonthSelectMode = _MonthSelectMode    ''月選択モード用
        cform.Show()
    End Sub
    ''-----------------------------------
    ''ロード時処理
    Private Sub DatePickerEx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The layout is computed only at load. The button sits at the right edge, on top of the
        ' full-width text box. A ButtomWidth set after load changes nothing until the next load.
        btnViewCal.Height = mskTextBox.Height
        btnViewCal.Width = _ButtomWidth
        btnViewCal.Top = 0
        btnViewCal.Left = Me.Width - btnViewCal.Width
        mskTextBox.Top = 0
        mskTextBox.Left = 0
        mskTextBox.Width = Me.Width
    End Sub

#End Region

#Region "Property定義"

    ''------------------------------------------------------------
    ''コントロールをカレンダー選択のために使う時の月選択モードの設定（月選択のTrue or False)
    <Category("表示"), Description("月選択"), DefaultValue("")> _
    Public Property MonthSelectMode() As Boolean
        Get
            Return _MonthSelectMode
        End Get
        Set(ByVal m As Boolean)
            _MonthSelectMode = m
        End Set
    End Property

    ''------------------------------------------------------------
    ''ボタン部の幅を設定
    <Category("表示"), Description("ボタン部の幅を設定します。"), DefaultValue("")> _
    Public Property ButtomWidth() As Integer
        Get
            Return _ButtomWidth
        End Get
        Set(ByVal m As Integer)
            _ButtomWidth = m
        End Set
    End Property

    ''------------------------------------------------------------
    ''本コントロールで使用する最小日付を設定
    <Category("表示"), Description("本コントロールで使用する最小日付。初期値：SmallDate型の最小値の1900/01/01"), DefaultValue("1900/01/01")> _
    Public Property MinDate() As String
        Get
            Return _MinDate
        End Get
        Set(ByVal m As String)
            _MinDate = m
        End Set
    End Property

    ''------------------------------------------------------------
    ''本コントロールで使用する最大日付を設定
    <Category("表示"), Description("本コントロールで使用する最大日付。初期値：SmallDate型の最大値の2078/12/31"), DefaultValue("2078/12/31")> _
    Public Property MaxDate() As String
        Get
            Return _MaxDate
        End Get
        Set(ByVal m As String)
            _MaxDate = m
        End Set
    End Property

    ''------------------------------------------------------------
    ''日付の値を設定
    <Category("表示"), Description("日付の値を設定します。"), DefaultValue("")> _
    Public Overrides Property Text() As String
        Get
            ' A date is parsed from the masked text and re-emitted in the current format string.
            ' Any non-date, including a blank mask, returns "".
            If (IsDate(mskTextBox.Text)) Then
                Return (CType(mskTextBox.Text, DateTime)).ToString(sDateFormat)
            Else
                Return ""
            End If
        End Get
        Set(ByVal m As String)
            ' The setter copies the string unchanged into the box, so it is subject to the mask
            ' and raises TextChanged and possibly ValueChanged.
            mskTextBox.Text = m
        End Set
    End Property

    ''------------------------------------------------------------
    ''日付の値をDate型で返す
    Public Property Value() As DateTime
        Get
            If (IsDate(mskTextBox.Text)) Then
                Return CType(mskTextBox.Text, DateTime)
            Else
                ' Nothing becomes the default DateTime (0001/01/01 00:00) rather than a null, so
                ' callers should check IsNull first.
                Return Nothing
            End If
        End Get
        Set(ByVal value As DateTime)
            ' The date is written as text in the current format. This fires the text box handler
            ' and, being a valid date, normally ValueChanged.
            mskTextBox.Text = value.ToString(sDateFormat)
        End Set
    End Property

    ''------------------------------------------------------------
    ''日付が入っているかどうかを返す
    <Category("表示"), Description("コントロールに日付が入っているかを返す。Trueなら日付が入っていない。Falseなら日付が入っている。"), DefaultValue("")> _
    Public ReadOnly Property IsNull() As Boolean
        Get
            ' True means empty or not a date. This is the inverse of what the name suggests for a
            ' filled box.
            If (IsDate(mskTextBox.Text)) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''------------------------------------------------------------
    ''日付の書式を設定する
    <Category("表示"), Description("日付の書式を設定します。"), DefaultValue(formatString.JAPAN)> _
    Public Property Format() As formatString
        Get
            Return CType(_format, formatString)
        End Get

        Set(ByVal value As formatString)
            _format = value
            ' Only US switches to month-first input. JAPAN and JP_SHORT both use the year-first
            ' mask "0000/00/00" and "yyyy/MM/dd".
            If (value = formatString.US) Then
                mskTextBox.Mask = "00/00/0000"
                sDateFormat = "MM/dd/yyyy"
            Else
                mskTextBox.Mask = "0000/00/00"
                sDateFormat = "yyyy/MM/dd"
            End If
        End Set
    End Property

    ''------------------------------------------------------------
    ''テキストボックスの値が変更された時にそのテキストを取得し優先伝達
    Private Sub mskTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskTextBox.TextChanged

        ''テキスト変更になったよイベント
        ''テキストをいじくったら(カレンダーから取得も含む)常に発生する
        RaiseEvent TextChanged(sender, e)

        ''値が変更されるイベント
        ''Bindingnavigatorからのカレントレコード変更の場合もここに来る
        If (sCalDateValue <> mskTextBox.Text) Then
            If (IsDate(mskTextBox.Text)) Then
                RaiseEvent ValueChanged(sender, e)
            End If
        End If
        ' Because this is cleared on every change, the suppression applies at most to the first
        ' text change after the calendar opened.
        sCalDateValue = ""
    End Sub

    ''------------------------------------------------------------
    ''テキストの全選択
    Public Sub SelectAll()
        mskTextBox.SelectAll()
    End Sub

    ''------------------------------------------------------------
    ''日付以外が入力されていたら終了できないように
    Private Sub DatePickerEx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        Dim dt As DateTime

        ' A mask holding only its slashes and spaces trims to "/  /" for both masks. This lets a
        ' blank field pass while any partly filled or impossible date cancels leaving the control.
        If Not IsDate(mskTextBox.Text) And Trim(mskTextBox.Text) <> "/  /" Then
            MessageBox.Show("入力された日付は、正しい日付ではありません。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If

        If (IsDate(mskTextBox.Text)) Then
            dt = CType(mskTextBox.Text, DateTime)
            ' This check runs only for a valid date, so at most one of the two messages is shown
            ' per validation.
            If (dt < _MinDate) Or (dt > _MaxDate) Then
                MessageBox.Show("日付は、1900/01/01～2078/12/31の間で指定してください。" & vbCrLf & "この範囲外では正しく日付が判定できない事があります。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
            End If
        End If

    End Sub
#End Region

End Class
