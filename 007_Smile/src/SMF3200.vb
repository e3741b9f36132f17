Imports System.Data.SqlClient

''' <summary>
''' 棚番地マスタ: m_rack_addr の一覧 (拠点CD一致・品目CD前方一致) と Excel取込 (SMF3000 "RACK_ADDR")
''' </summary>
Public Class SMF3200
    ''' <summary>抽出データ</summary>
    Private dtMain As New DataTable

    ''' <summary>
    ''' The grid and form sizes are saved under the same empty key that SMF3200_Load reads them
    ''' from, then the close is logged.
    ''' </summary>
    Private Sub SMF3200_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        grdSetting.PutFormSize(Me, dgvMain, "", Nothing, Nothing)
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF3200_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        ' FormInit must run before DataLoad so the bound table finds its four columns, and
        ' GetFormSize comes last to size those columns.
        FormInit()
        Me.lblRecCnt.Text = ""
        DataLoad()
        grdSetting.GetFormSize(Me, dgvMain, "", Nothing, Nothing)
    End Sub

    Private Sub SMF3200_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    Private Sub FormInit()
        With Me.dgvMain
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
            ' Clearing the columns drops any designer-made ones, so only the four defined below
            ' appear.
            .Columns.Clear()
        End With
        'カラム定義
        AddGridColumn(dgvMain, "place_cd", "拠点CD", 70, "")
        AddGridColumn(dgvMain, "item_cd", "品目CD", 120, "")
        AddGridColumn(dgvMain, "item_name", "品名", 180, "")
        ' item_name is not a m_rack_addr column. It comes from the join with m_item in DataLoad
        ' and is empty for a rack row whose item_cd has no m_item row.
        AddGridColumn(dgvMain, "rack_addr", "棚番地", 120, "")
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
        Try
            Using cSem As New clsSqlDbIf(sqlPreference, True)
                ' The LEFT OUTER JOIN keeps every m_rack_addr row even when the item is missing.
                ' Only item_name is taken from m_item, and item_cd is written as
                ' m_rack_addr.item_cd because both tables have that column. WHERE 1=1 lets each
                ' filter be added with AND.
                Dim cmd As SqlCommand = cSem.CreatSqlCommand("SELECT m_rack_addr.*, m_item.item_name FROM m_rack_addr LEFT OUTER JOIN m_item ON m_rack_addr.item_cd = m_item.item_cd WHERE 1=1")
                If txtSeaPlace.Text.Trim <> "" Then
                    ' The place is an exact match, unlike the item code below: "01" finds place 01
                    ' only, not 010.
                    cmd.CommandText &= " AND m_rack_addr.place_cd = @place"
                    cmd.Parameters.AddWithValue("@place", txtSeaPlace.Text.Trim)
                End If
                If txtSeaItemCd.Text.Trim <> "" Then
                    cmd.CommandText &= " AND m_rack_addr.item_cd LIKE @cd"
                    ' The item code is a prefix match, since only a trailing % is added: "A1"
                    ' finds A1 and A10.
                    cmd.Parameters.AddWithValue("@cd", txtSeaItemCd.Text.Trim & "%")
                End If
                ' Rows sort by place, then item, then address, so all addresses of one item at one
                ' place sit together.
                cmd.CommandText &= " ORDER BY m_rack_addr.place_cd, m_rack_addr.item_cd, rack_addr"
                ' Clearing before Fill keeps each reload from adding rows after the previous
                ' result.
                Me.dtMain.Clear()
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(Me.dtMain)
                End Using
                Me.dgvMain.DataSource = Me.dtMain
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
        ' The list is reloaded with the current place and item filters only when OpenForm returns
        ' OK.
        If OpenForm(New SMF3000("RACK_ADDR"), Nothing) = DialogResult.OK Then DataLoad()
    End Sub

End Class
