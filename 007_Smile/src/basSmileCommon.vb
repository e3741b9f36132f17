''' <summary>
''' Holds the shared settings and the picking allocation logic for orders. AllocPickList turns a
''' requested quantity into t_picking rows, each with a matching t_allocate row when it draws on
''' stock, and it returns whatever could not be placed. For shipments it may first send a request
''' smaller than one box, or any shortfall afterwards, to a rack address tied to this place through
''' RackAreaPick. UndoPickList deletes both kinds of rows for one pick and order row. CalcPack
''' splits a quantity into pack units, and AllocPickList uses it for the under-one-box test. The
''' startup globals for place code, locations and the arrival flag decide which stock is eligible.
''' </summary>
Module basSmileCommon
    Public Const INI_FILE_NAME As String = "LordaTor.INI"
    Public Const CON_FMT_DATE As String = "yy/MM/dd"
    Public Const CON_FMT_DATE_TIME As String = "yy/MM/dd HH:mm:ss"
    Public Const CON_FMT_NUM As String = "#,#0.#"

    Public NUM_FMT As String = "#,#0"

    ''' <summary>
    ''' AllocPickList and RackAreaPick write its gsUserName into insert_user on every row they add.
    ''' </summary>
    Public LoginInfo As typeLoginInfo

    ''' <summary>
    ''' Values follow declaration order (Worker 0, Manager 1, SysAdmin 2), matching the gnUserLevel
    ''' codes.
    ''' </summary>
    Public Enum userLevel
        Worker
        Manager
        SysAdmin
    End Enum

    Public Structure typeLoginInfo
        Dim gsUserID As String          'ログインユーザID
        Dim gsUserName As String        'ログインユーザ名
        Dim gnUserLevel As Integer       'ユーザ権限レベル (0:一般, 1:管理者, 2:システム管理者)

        Dim gsTermID As String          '利用ターミナルID
    End Structure

    Public gsMyPlaceCd As String            '自場所コード
    Public gsMyTermID As String               '自端末ID

    Public Const SHIPPMENT As Integer = 1              'ﾋﾟｯｷﾝｸﾞしたものを出荷する場合の処理
    Public Const SUPPLYMENT As Integer = 2            '補充場所から全て移動する場合の処理 

    ''' <summary>
    ''' These are defaults only; Main replaces both with the ARR_LOCA and SHIP_LOCA preferences
    ''' before any form opens.
    ''' </summary>
    Public gsArrivalLoca As String = "19999999999"          '入荷場所
    Public gsShippingLoca As String = "19899999999"         '出荷場所

    ''' <summary>
    ''' This many days are added to today to give the expiry_date of each t_allocate row.
    ''' </summary>
    Public gnAllocateLocaLimit As Integer = 1               '引当ロケの使用可能期限 （空き）

    Public gbPickIncludeArrival As Boolean = False  '引当可能在庫に入荷場所を含めるか

    Public gsTop As String = ""

    Public ioDivArrval As String
    Public ioDivShipment As String
    Public ioDivRackIn As String
    Public ioDivRackOut As String
    Public ioDivAdjusment As String


    ''' <summary>
    ''' ピック引当（アイテム単位）
    ''' </summary>
    ''' <param name="nPickNo">ピックＮｏ</param>
    ''' <param name="nOrderDiv">受注区分</param>
    ''' <param name="nOrderRowID">受注行ID</param>
    ''' <param name="sItemCD">アイテムコード</param>
    ''' <param name="nPickQty">引当数量</param>
    ''' <param name="sqlDb">呼出し元のsqlDbオブジェクト</param>
    ''' <returns>引き当てられなかった数量を返す（引け当て残りがなければゼロが返る）</returns>
    Public Function AllocPickList(nPickNo As Long, nOrderDiv As Integer, nOrderRowID As Long, sItemCD As String, nPickQty As Decimal, ByVal sRackAddr As String, ByRef sqlDb As clsSqlDbIf) As Decimal
        Dim sSQL As String
        Dim oTbl As DataTable
        Dim nAllocQty As Decimal
        Dim sSqlText As String = ""

        ' Set first so that every jump to goOutFunc returns zero, meaning the whole quantity was
        ' placed.
        AllocPickList = 0

        '自場所に紐づいたラック場所がある場合は優先してラック場所からピックする
        If nOrderDiv = SHIPPMENT Then
            Dim oItem As DataTable = New DataTable
            sSQL = "SELECT * FROM m_item WHERE item_cd=" + sqlDb.sqlStrEsc(sItemCD)
            ' If the item is missing from m_item, the rack check is skipped and stock allocation
            ' runs as for any other order.
            If sqlDb.GetDataAll(oItem, sSQL) > 0 Then
                Dim nBoxQty As Integer = oItem.Rows(0)("box_qty").ToString
                Dim nBigQty As Integer = oItem.Rows(0)("big_qty").ToString
                Dim nCptQty As Integer = oItem.Rows(0)("cpt_qty").ToString

                '要求数量がBOX入数以上の場合は従来通りの処理
                Dim nCBox As Integer = 0, nCBig As Integer = 0, nCCpt As Integer = 0, nCBara As Integer = 0
                ' For example, a need of 8 with box_qty 12 gives nCBox 0 and tries the rack first,
                ' while a need of 30 gives nCBox 2 and goes straight to stock.
                CalcPack(nPickQty, nBoxQty, nBigQty, nCptQty, nCBox, nCBig, nCCpt, nCBara)
                If nCBox <> 0 Then
                    GoTo skip_RackPick
                End If

                '自場所に紐づいたラック場所からピック可能であればピックする. ピック可能でない場合は従来通りの処理
                If RackAreaPick(nPickNo, nOrderDiv, nOrderRowID, sItemCD, nPickQty, sqlDb, sSqlText) = True Then
                    ' RackAreaPick places the whole request in one row, so nothing is left to
                    ' return.
                    GoTo goOutFunc
                End If
            End If
        End If

skip_RackPick:
        ' Free stock per location is the current stock from GetStock minus the allocations for
        ' that item and location across every pick, with a missing allocation counted as zero.
        ' Locations holding the most stock are tried first.
        sSQL = "SELECT GST.item_cd, GST.location, GST.now_qty, ISNULL( ALOC.alloc_qty, 0 ) AS alloc_qty, ISNULL( GST.now_qty, 0 ) - ISNULL( ALOC.alloc_qty, 0 ) AS free_qty
                FROM dbo.GetStock(" + sqlDb.sqlStrEsc(sItemCD) + ", '') AS GST LEFT OUTER JOIN
                (   SELECT item_cd, location, SUM(alloc_qty) AS alloc_qty
                    FROM   t_allocate
                    GROUP BY item_cd, location 
                ) AS ALOC ON GST.item_cd = ALOC.item_cd AND GST.location = ALOC.location
                ORDER BY now_qty DESC"

        oTbl = New DataTable
        ' With no stock rows, the loop and its log are skipped, and a shipment goes straight to
        ' the rack fallback with the full quantity.
        If sqlDb.GetDataAll(oTbl, sSQL) <= 0 Then
            GoTo skip_Alloc
        End If

        For ii As Integer = 0 To oTbl.Rows.Count - 1

            '出荷場所からは引き当てない
            '入荷場所からは引き当てない（入荷場所を含める設定の場合を除く）
            If (gbPickIncludeArrival And oTbl.Rows(ii)("location") <> gsShippingLoca) OrElse
                (oTbl.Rows(ii)("location") <> gsArrivalLoca And oTbl.Rows(ii)("location") <> gsShippingLoca) Then
                nAllocQty = 0
                ' A row covers the rest when its free quantity is enough, otherwise it gives all
                ' it has (nothing when it is allocated beyond its stock). For a need of 10 with
                ' free 4 then 8, the first row gives 4 and the second gives 6.
                If oTbl.Rows(ii)("free_qty") >= nPickQty Then
                    nAllocQty = nPickQty
                    nPickQty = 0
                Else
                    nAllocQty = Math.Max(CDec(oTbl.Rows(ii)("free_qty")), 0)
                    nPickQty -= nAllocQty
                End If
                If nAllocQty > 0 Then
                    'ピック引当
                    sSQL = "INSERT INTO t_picking ( pick_no, order_div, order_no, is_allocate, location, item_cd, 
                                                    order_qty, result_qty, remain_qty, rack_addr, 
                                                    insert_date, insert_user ) VALUES ("
                    ' order_qty and remain_qty both carry the allocated amount and result_qty
                    ' starts at 0; is_allocate 1 marks a row backed by stock.
                    sSQL &= sqlDb.sqlNumEsc(nPickNo)
                    sSQL &= "," & sqlDb.sqlNumEsc(nOrderDiv)
                    sSQL &= "," & sqlDb.sqlNumEsc(nOrderRowID)
                    sSQL &= ", 1"
                    sSQL &= "," & sqlDb.sqlStrEsc(oTbl.Rows(ii)("location").ToString)
                    sSQL &= "," & sqlDb.sqlStrEsc(oTbl.Rows(ii)("item_cd").ToString)
                    sSQL &= "," & sqlDb.sqlNumEsc(nAllocQty)
                    sSQL &= "," & sqlDb.sqlNumEsc(0)
                    sSQL &= "," & sqlDb.sqlNumEsc(nAllocQty)
                    sSQL &= "," & sqlDb.sqlStrEsc(sRackAddr)
                    sSQL &= ",GETDATE()"
                    sSQL &= "," & sqlDb.sqlStrEsc(LoginInfo.gsUserName)
                    sSQL &= ")"
                    sqlDb.ExecuteSql(sSQL, -1)
                    sSqlText &= sSQL & vbCrLf

                    '引当テーブルに登録
                    sSQL = "INSERT INTO t_allocate ( pick_no, order_div, order_no, item_cd, location,
                                                     alloc_qty, expiry_date, insert_date, insert_user ) VALUES ("
                    ' It uses the same keys as the picking row so that UndoPickList removes both
                    ' together, and this row lowers the free quantity that later calls see.
                    sSQL &= sqlDb.sqlNumEsc(nPickNo)
                    sSQL &= "," & sqlDb.sqlNumEsc(nOrderDiv)
                    sSQL &= "," & sqlDb.sqlNumEsc(nOrderRowID)
                    sSQL &= "," & sqlDb.sqlStrEsc(oTbl.Rows(ii)("item_cd").ToString)
                    sSQL &= "," & sqlDb.sqlStrEsc(oTbl.Rows(ii)("location").ToString)
                    sSQL &= "," & sqlDb.sqlNumEsc(nAllocQty)
                    ' Run on day D with gnAllocateLocaLimit at 1, expiry_date becomes D+1 in
                    ' yyyy/MM/dd form.
                    sSQL &= "," & sqlDb.sqlDatEsc(Now.AddDays(gnAllocateLocaLimit).ToString("yyyy/MM/dd"))
                    sSQL &= ",GETDATE()"
                    sSQL &= "," & sqlDb.sqlStrEsc(LoginInfo.gsUserName)
                    sSQL &= ")"
                    sqlDb.ExecuteSql(sSQL, -1)
                    sSqlText &= sSQL & vbCrLf
                End If
                ' Stops once the request is covered; otherwise the location with the next largest
                ' stock is tried.
                If nPickQty <= 0 Then Exit For
            End If
        Next

        ' Reached only when stock rows were found, even if none of them could supply any quantity.
        writeLog(LogDiv.DataRegst, "ピックリストを割当ました。以下のSQLを実行しました。" & vbCrLf & sSqlText, "", Nothing)

skip_Alloc:
        '指定場所の在庫にて足りない場合は自場所ラック場所にて補填する
        If nOrderDiv = SHIPPMENT AndAlso nPickQty > 0 Then
            If RackAreaPick(nPickNo, nOrderDiv, nOrderRowID, sItemCD, nPickQty, sqlDb, sSqlText) Then
                GoTo goOutFunc
            End If
        End If

        '数量が未達成の場合は、その数量を設定
        AllocPickList = nPickQty

goOutFunc:
    End Function


    ''' <summary>
    ''' 自場所に紐づいたラック場所からピックする（実際には引当の必要はない）
    ''' </summary>
    Private Function RackAreaPick(nPickNo As Long, nOrderDiv As Integer, nOrderRowID As Long, sItemCD As String, nPickQty As Decimal, ByRef sqlDb As clsSqlDbIf, ByRef sLog As String) As Boolean
        Dim sSql As String
        Dim oTbl As DataTable
        Dim sRackAddr As String

        sSql = $"SELECT rack_addr FROM m_rack_addr WHERE place_cd={sqlDb.sqlStrEsc(gsMyPlaceCd)} AND item_cd={sqlDb.sqlStrEsc(sItemCD)} ORDER BY rack_addr"
        oTbl = New DataTable
        If sqlDb.GetDataAll(oTbl, sSql) <= 0 Then Return False
        ' With several addresses, the first one in rack_addr order is used.
        sRackAddr = oTbl.Rows(0)("rack_addr") & ""

        sSql = "INSERT INTO t_picking ( pick_no, order_div, order_no, is_allocate, location, item_cd, 
                                                    order_qty, result_qty, remain_qty, rack_addr, 
                                                    insert_date, insert_user ) VALUES ("
        sSql &= sqlDb.sqlNumEsc(nPickNo)
        sSql &= "," & sqlDb.sqlNumEsc(nOrderDiv)
        sSql &= "," & sqlDb.sqlNumEsc(nOrderRowID)
        ' is_allocate 0 and no t_allocate row mean this quantity does not reduce free stock; the
        ' rack address goes into location and rack_addr stays NULL.
        sSql &= ", 0"
        sSql &= "," & sqlDb.sqlStrEsc(sRackAddr)
        sSql &= "," & sqlDb.sqlStrEsc(sItemCD)
        sSql &= "," & sqlDb.sqlNumEsc(nPickQty)
        sSql &= "," & sqlDb.sqlNumEsc(0)
        sSql &= "," & sqlDb.sqlNumEsc(nPickQty)
        sSql &= "," & "NULL"
        sSql &= ",GETDATE()"
        sSql &= "," & sqlDb.sqlStrEsc(LoginInfo.gsUserName)
        sSql &= ")"
        sqlDb.ExecuteSql(sSql, -1)
        sLog &= sSql & vbCrLf
        Return True
    End Function

    ''' <summary>
    ''' Deletes in one batch every picking and allocation row for the pick, order division and order
    ''' row. This covers both stock and rack rows, since both are written with these keys.
    ''' </summary>
    Public Sub UndoPickList(nPickNo As Long, nOrderDiv As Integer, nOrderRowID As Long, ByRef sqlDb As clsSqlDbIf)
        Dim sSQL As String = ""

        sSQL &= "DELETE FROM t_picking WHERE " & sqlDb.MakeSqlNumber("pick_no", nPickNo, "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_div", nOrderDiv, "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_no", nOrderRowID, "=", "") & ";"

        sSQL &= "DELETE FROM t_allocate WHERE " & sqlDb.MakeSqlNumber("pick_no", nPickNo, "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_div", nOrderDiv, "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_no", nOrderRowID, "=", "") & ";"

        sqlDb.ExecuteSql(sSQL, -1)
        writeLog(LogDiv.DataRegst, "ピックリストを解除しました。以下のSQLを実行しました。" & vbCrLf & sSQL, "", Nothing)

    End Sub

    ''' <summary>
    ''' Splits qty into whole boxes, then splits the remainder into big units, then into cpt units,
    ''' leaving the rest in bara. For qty 25 with box 10, big 3 and cpt 0, this gives box 2 and a
    ''' remainder of 5, which becomes big 1 and bara 2, with cpt 0.
    ''' </summary>
    Public Sub CalcPack(qty As Integer, containBox As Integer, containBig As Integer, containCpt As Integer, ByRef box As Integer, ByRef big As Integer, ByRef cpt As Integer, ByRef bara As Integer)
        Dim work As Integer

        work = 0
        box = 0
        bara = 0
        big = 0
        cpt = 0

        ' A zero quantity leaves every output at 0.
        If qty = 0 Then Exit Sub

        If containBox > 0 Then
            box = Math.Floor(qty / containBox)
            bara = qty Mod containBox
            work = bara
        Else
            box = 0
            bara = qty
            ' Without a box size, big and cpt stay 0 and the whole quantity is returned as bara.
            Exit Sub
        End If

        ' A size of 0 skips that level and passes the remainder down unchanged.
        If containBig > 0 Then
            big = Math.Floor(work / containBig)
            bara = work Mod containBig
            work = bara
        Else
            big = 0
        End If

        If containCpt > 0 Then
            cpt = Math.Floor(work / containCpt)
            bara = work Mod containCpt
            work = bara
        Else
            cpt = 0
        End If
    End Sub


    ''' <summary>
    ''' One read-only grid column bound to the field of the same name; a format aligns it right.
    ''' </summary>
    Public Sub AddGridColumn(dgv As DataGridView, sName As String, sHeader As String, nWidth As Integer, sFormat As String)
        ' Columns.Add returns the new column's index, which is used to fetch the column for setup.
        Dim col As DataGridViewColumn = dgv.Columns(dgv.Columns.Add(sName, sHeader))
        col.DataPropertyName = sName
        col.Width = nWidth
        col.ReadOnly = True
        col.SortMode = DataGridViewColumnSortMode.NotSortable
        col.DefaultCellStyle.BackColor = themeColor.colReadonly
        col.DefaultCellStyle.Alignment = If(sFormat = "", DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleRight)
        col.DefaultCellStyle.Format = sFormat
    End Sub

    ''' <summary>
    ''' Text typed into a filter, for a LIKE parameter: its wildcards match themselves.
    ''' </summary>
    Public Function LikeParamText(sValue As String) As String
        ' The [ is escaped first so that the brackets added for % and _ are not escaped again; for
        ' example, 50%_a becomes 50[%][_]a.
        Return sValue.Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")
    End Function

    ''' <summary>
    ''' Shared read-only colours for cell backgrounds; AddGridColumn uses colReadonly.
    ''' </summary>
    Public Structure themeColor
        '背景色用
        Public Shared ReadOnly colError As Color = Color.Red
        Public Shared ReadOnly colReadonly As Color = Color.LightYellow
        Public Shared ReadOnly colInput As Color = Color.White
        Public Shared ReadOnly colOK As Color = Color.PaleGreen
        Public Shared ReadOnly colNG As Color = Color.LightPink
    End Structure

End Module
