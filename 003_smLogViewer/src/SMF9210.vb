' Shows one log record, chosen by its row ID, in a read-only dialog. The constructor stores the ID
' and calls DataLoad before the form is shown. DataLoad reads the row from l_log, with its
' division name taken from code kind 99, and fills the labels and contents box. Opening and
' closing restore and save the window size and write log entries.
Imports DrabeNor
Public Class SMF9210
    Private nRowID As Long
    Public Sub New(ByVal _nRowID As Long)

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        nRowID = _nRowID

        ' Loading runs before the Load event, so any error message appears before the form is
        ' visible.
        DataLoad()
    End Sub

    Private Sub DataLoad()
        Dim SqlStr As String = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            Using dbSelect As New clsSqlDbIf(sqlPreference, True)
                SqlStr =
"SELECT *, UC.code_name
                        FROM   l_log
                            INNER JOIN
                                (
                                    SELECT code_num, code_name FROM s_universal_code WHERE code_kind = 99 
                                ) AS UC ON l_log.log_div = code_num
                        WHERE  " & dbSelect.MakeSqlNumber("row_id", CStr(nRowID), "=", "")
                Dim dt As New DataTable
                ' Only the first row is used; zero rows throws, and the Catch block reports it.
                If dbSelect.GetDataAll(dt, SqlStr) > 0 Then
                    ' Appending "" turns a DBNull value into an empty string.
                    lblLogID.Text = dt.Rows(0).Item("row_id") & ""
                    lblLogDateTime.Text = dt.Rows(0).Item("log_date") & ""
                    lblLogDiv.Text = dt.Rows(0).Item("code_name") & ""

                    lblProgramID.Text = dt.Rows(0).Item("prog_id") & ""

                    txtContents.Text = dt.Rows(0).Item("contents") & ""

                Else
                    Throw New Exception("RowID:" & nRowID & " 該当のログデータが存在しません。")
                End If
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs)
        ' Setting DialogResult on a modal dialog closes it and returns Cancel.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SMF9210_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        formLoadWriteLog(Name, Text)
        grdSetting.GetFormSize(Me, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub SMF9210_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The size is saved before the close log entry is written.
        grdSetting.PutFormSize(Me, Nothing, "", Nothing, Nothing)
        formCloseWriteLog(Name, Text)
    End Sub
End Class
