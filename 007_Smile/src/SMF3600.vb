''' <summary>
''' Lists serving-destination records from m_serve in a grid, optionally filtered by a base code
''' picked in a combo box. On load the form logs its opening, builds the grid's three bound columns,
''' fills the base combo, clears the filter inputs, queries the data, and then restores the saved
''' form and grid size. Closing saves that size and logs the closing. The filter button reruns the
''' same query and keeps the current row when it still exists. The import button opens SMF3000 with
''' "SERVE" and reloads only when that form returns OK.
''' </summary>
Public Class SMF3600

#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Reused on every reload and bound as the grid's DataSource, so the grid shows whatever the
    ''' latest query left in it.
    ''' </summary>
    Private dtMain As New DataTable()
#Enable Warning IDE1006 ' 命名スタイル
    Private sCsvFileName As String = ""

    Private Sub SMF3600_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stores the current form and grid size so that GetFormSize in the Load handler can
        ' restore it next time.
        basMain.grdSetting.PutFormSize(Me, Me.dgvMain, "", Nothing, Nothing)

        basCommon.formCloseWriteLog(Me.Name, Me.Text)

    End Sub


    Private Sub SMF3600_Load(sender As Object, e As EventArgs) Handles Me.Load

        basCommon.formLoadWriteLog(Me.Name, Me.Text)

        'フォームのコントロール初期化
        FormInit()

        'フォームの入力文初期化
        FormClear()

        'データロード
        DataLoad()

        basMain.grdSetting.GetFormSize(Me, Me.dgvMain, "", Nothing, Nothing)

    End Sub

    Private Sub SMF3600_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        basCommon.Enter2Tab(Me, e)
    End Sub

    Private Sub FormInit()

        Try

            With dgvMain

                ' Turned off so that only the three columns defined below appear, even though the
                ' query uses SELECT * and returns every m_serve field.
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                ' The grid itself allows editing, but every added column is set ReadOnly, so no
                ' cell can be edited.
                .ReadOnly = False

                .RowTemplate.Height = 25


                ' The column set is rebuilt from empty, so the grid holds only the columns added
                ' here.
                .Columns.Clear()

                '表示列の追加
                .Columns.Add("place_cd", "拠点CD")
                .Columns("place_cd").Visible = True
                .Columns("place_cd").ReadOnly = True
                .Columns("place_cd").DataPropertyName = "place_cd"  'DBのフィールド名称設定
                .Columns("place_cd").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("place_cd").Width = 80
                .Columns("place_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("place_cd").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("serve_id", "配膳ID")
                .Columns("serve_id").Visible = True
                .Columns("serve_id").ReadOnly = True
                .Columns("serve_id").DataPropertyName = "serve_id"  'DBのフィールド名称設定
                .Columns("serve_id").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("serve_id").Width = 100
                .Columns("serve_id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("serve_id").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("serve_name", "配膳先名")
                .Columns("serve_name").Visible = True
                .Columns("serve_name").ReadOnly = True
                .Columns("serve_name").DataPropertyName = "serve_name"  'DBのフィールド名称設定
                .Columns("serve_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("serve_name").Width = 150
                .Columns("serve_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("serve_name").DefaultCellStyle.BackColor = themeColor.colReadonly


            End With
        Catch ex As Exception

            ' A setup error is reported, but execution continues past the Try, so the base combo
            ' below is still filled.
            MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" + ControlChars.CrLf + ex.Message, Me.Text,
            MessageBoxButtons.OK, Nothing, "")

        End Try

        '拠点
        mcbSqlSet(mcbSeaPlace, "SELECT place_cd, place_name FROM m_place ORDER BY place_cd", Nothing)

    End Sub

    Private Sub FormClear()
        mcbSeaPlace.Text = ""
        lblSeaPlace.Text = ""

        lblRecCnt.Text = ""

    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        DataLoad()
    End Sub

    Private Sub DataLoad()
        Try

            Using sqlconn As New clsSqlDbIf(sqlPreference, True)

                'キー値設定
                Dim sWhere As String = "1=1"
                ' Starting from "1=1" lets the base condition, joined with "AND", be appended
                ' without checking whether it is the first condition.
                sWhere &= sqlconn.MakeSqlString("place_cd", mcbSeaPlace.TextCode, clsSqlDbIf.MatchPattern.FullMatch, "AND")

                ' A value of -1 marks an empty grid, so the row restore below is skipped.
                Dim oldRow As Integer = -1
                If dgvMain.RowCount > 0 Then
                    oldRow = dgvMain.CurrentCell.RowIndex
                End If

                Dim sSqlCmd As String = ""

                sSqlCmd = String.Format("SELECT *                        
                            FROM m_serve                        
                            WHERE {0}
                            ORDER BY place_cd, serve_id
                            ", sWhere)


                sqlconn.GetDataAll(dtMain, sSqlCmd)


                dgvMain.DataSource = dtMain
                ' Clearing any view sort keeps the rows in the SQL order by place_cd and serve_id.
                dtMain.DefaultView.Sort = ""
                '件数表示 
                lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"

                ' The old row is restored only if it still fits. For example, old row 7 after a
                ' reload with 5 rows (indexes 0 to 4) is skipped, which leaves the grid's default
                ' position.
                If oldRow >= 0 And (dgvMain.RowCount - 1) >= oldRow Then
                    dgvMain.FirstDisplayedScrollingRowIndex = oldRow
                    dgvMain.CurrentCell = dgvMain.Rows(oldRow).Cells(0)
                End If

            End Using

        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text,
                MessageBoxButtons.OK, Nothing, "")
        Finally
            ' Resets the cursor whether the load succeeded or failed.
            Cursor.Current = Windows.Forms.Cursors.Default

        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()

    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

        ' When the import is cancelled, the grid keeps its current data and position.
        If OpenForm(New SMF3000("SERVE"), Nothing) = DialogResult.OK Then DataLoad() 'Excel取込

    End Sub
End Class
