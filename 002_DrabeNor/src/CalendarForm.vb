''' <summary>
''' Hosts a drop-down MonthCalendar for a MaskedTextBox passed in by the caller, writes the picked
''' day back into that box using the given format code, and closes on a pick or when it loses focus.
''' The constructor must receive the target box, format code and date range before the form loads.
''' Load pre-selects the box's current date when it parses, and MonthSelectMode makes both Load and
''' the date pick send simulated keystrokes to the calendar.
''' </summary>
Public Class CalendarForm

    '呼び出し元のテキストボックス
    Private _parentText As MaskedTextBox

    '呼び出し元の期間書式
    Private _dateFormat As Integer

    Public Sub New(ByVal parentText As MaskedTextBox, ByVal dateFormat As Integer, dtMin As String, dtMax As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _parentText = parentText
        _dateFormat = dateFormat
        MonthCalendar1.MinDate = dtMin
        MonthCalendar1.MaxDate = dtMax

    End Sub


    ''' <summary>
    ''' Any click outside the form closes it without changing the text box.
    ''' </summary>
    Private Sub CalendarForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Me.Close()

    End Sub

    Private Sub CalendarForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            ' Empty or unparsable text leaves the calendar's default selection.
            If IsDate(_parentText.Text) Then
                MonthCalendar1.SelectionStart = _parentText.Text
                MonthCalendar1.SelectionEnd = _parentText.Text
            End If

            MonthCalendar1.FirstDayOfWeek = Day.Sunday

            ' SendWait blocks until the Ctrl+Up keystroke has been processed by the focused form.
            If _MonthSelectMode = True Then
                Me.Select()
                SendKeys.SendWait("^{UP}")
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub MonthCalendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected

        If _MonthSelectMode = True Then
            Me.Select()
            SendKeys.SendWait("{ENTER}")
        End If


        ' Format codes that match none of the three branches fall back to the same four-digit-year
        ' pattern as JAPAN.
        If _dateFormat = DatePickerEx.formatString.US Then
            _parentText.Text = Format(MonthCalendar1.SelectionStart, "MM/dd/yyyy")
        ElseIf _dateFormat = DatePickerEx.formatString.JAPAN Then
            _parentText.Text = Format(MonthCalendar1.SelectionStart, "yyyy/MM/dd")
        ElseIf _dateFormat = DatePickerEx.formatString.JP_SHORT Then
            _parentText.Text = Format(MonthCalendar1.SelectionStart, "yy/MM/dd")
        Else
            _parentText.Text = Format(MonthCalendar1.SelectionStart, "yyyy/MM/dd")

        End If

        Me.Close()

    End Sub


    ''' <summary>
    ''' Stays False unless set before the form loads, which disables both keystroke blocks.
    ''' </summary>
    Private _MonthSelectMode As Boolean = False
    <System.ComponentModel.Category("表示"), System.ComponentModel.Description("月選択"), _
    System.ComponentModel.DefaultValue("")> _
    Public Property MonthSelectMode() As Boolean
        Get
            Return _MonthSelectMode
        End Get
        Set(ByVal Value As Boolean)
            _MonthSelectMode = Value
        End Set
    End Property

End Class
