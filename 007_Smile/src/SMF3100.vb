Imports System.Data.SqlClient

''' <summary>
''' 品目マスタ: m_item の一覧 (品目CD前方一致・品名部分一致) と Excel取込 (SMF3000 "ITEM")
''' </summary>
Public Class SMF3100
    ''' <summary>抽出データ</summary>
    Private dtMain As New DataTable

    ''' <summary>
    ''' On close the grid and form sizes are saved through grdSetting before the close is logged.
    ''' SMF3100_Load reads them back with the same empty key and Nothing arguments, so both calls
    ''' must keep matching arguments.
    ''' </summary>
    Private Sub SMF3100_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        grdSetting.PutFormSize(Me, dgvMain, "", Nothing, Nothing)
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF3100_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        ' Order matters here. FormInit defines the columns before DataLoad binds dtMain, and
        ' GetFormSize runs last so the saved widths apply to columns that already exist.
        FormInit()
        ' The label is cleared first so it stays blank if DataLoad fails before writing the count.
        Me.lblRecCnt.Text = ""
        DataLoad()
        grdSetting.GetFormSize(Me, dgvMain, "", Nothing, Nothing)
    End Sub

    Private Sub SMF3100_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    Private Sub FormInit()
        With Me.dgvMain
            ' With AutoGenerateColumns off, only the columns added below are shown. Each column's
            ' first argument must be a column name that SELECT * on m_item returns, or that grid
            ' column stays empty.
            .AutoGenerateColumns = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .MultiSelect = False
            .RowHeadersWidth = 25
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .ReadOnly = True
            .RowTemplate.Height = 25
            .Columns.Clear()
        End With
        'カラム定義
        AddGridColumn(dgvMain, "item_cd", "品目CD", 120, "")
        AddGridColumn(dgvMain, "item_name", "品名", 200, "")
        AddGridColumn(dgvMain, "item_spec", "規格", 150, "")
        ' The three quantity columns take NUM_FMT, while the text columns pass an empty format.
        AddGridColumn(dgvMain, "box_qty", "箱入数", 70, NUM_FMT)
        AddGridColumn(dgvMain, "big_qty", "ボール入数", 70, NUM_FMT)
        AddGridColumn(dgvMain, "cpt_qty", "ケース入数", 70, NUM_FMT)
    End Sub

    ''' <summary>
    ''' 抽出
    ''' </summary>
    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        DataLoad()
    End Sub

    ''' <summary>
    ''' データロード
    ''' </summary>
    Friend Sub DataLoad()
        ' Any failure, from opening the connection through the fill, ends in one error message. A
        ' failure before dtMain.Clear leaves the previous rows on screen.
        Try
            Using cSem As New clsSqlDbIf(sqlPreference, True)
                ' WHERE 1=1 lets each filter below be appended with AND, whichever boxes are
                ' filled. Both filters go in as parameters, not as pasted text. Example: code "A1"
                ' and name "ボルト" add AND item_cd LIKE @cd AND item_name LIKE @name, with @cd =
                ' "A1%" and @name = "%ボルト%".
                Dim cmd As SqlCommand = cSem.CreatSqlCommand("SELECT * FROM m_item WHERE 1=1")
                If txtSeaItemCd.Text.Trim <> "" Then
                    cmd.CommandText &= " AND item_cd LIKE @cd"
                    ' Only a trailing % is added, so this is a prefix match: "A1" finds A1, A10
                    ' and A1-X but not XA1. A % or _ typed by the user keeps its LIKE meaning.
                    cmd.Parameters.AddWithValue("@cd", txtSeaItemCd.Text.Trim & "%")
                End If
                If txtSeaItemName.Text.Trim <> "" Then
                    cmd.CommandText &= " AND item_name LIKE @name"
                    cmd.Parameters.AddWithValue("@name", "%" & txtSeaItemName.Text.Trim & "%")
                End If
                cmd.CommandText &= " ORDER BY item_cd"
                ' The same DataTable is refilled on every load. Clearing it first keeps Fill from
                ' adding the new rows after the old ones.
                Me.dtMain.Clear()
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(Me.dtMain)
                End Using
                Me.dgvMain.DataSource = Me.dtMain
                ' The count is taken after the fill, so it always matches the rows bound to the
                ' grid.
                Me.lblRecCnt.Text = "抽出件数:" + dtMain.Rows.Count.ToString(NUM_FMT) + "件"
            End Using
        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Excel取込 (取り込んだら一覧を再表示)
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' The list is reloaded with the current search boxes only when OpenForm returns OK; any
        ' other result leaves the list as it was.
        If OpenForm(New SMF3000("ITEM"), Nothing) = DialogResult.OK Then DataLoad()
    End Sub

End Class
