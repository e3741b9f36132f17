''' <summary>
''' Allocates a requested item quantity for one order row to stock locations or to a rack address,
''' and records each allocation as database rows. It also holds the shared format strings, login
''' data and allocation settings those routines read. AllocPickList splits the quantity with
''' CalcPack, and for shipment orders short of one box it hands the whole quantity to RackAreaPick.
''' Otherwise it walks the item's stock locations, subtracts quantities already held in t_allocate,
''' and inserts paired t_picking and t_allocate rows. A shipment remainder goes to RackAreaPick, and
''' whatever neither path covers is returned. UndoPickList deletes rows by the same three keys.
''' </summary>
Module basSmileCommon
    ''' <summary>
    ''' Place code that RackAreaPick filters m_rack_addr by, so a rack-area pick only sees rack
    ''' addresses registered for this place.
    ''' </summary>
    Public gsMyPlaceCd As String
    Public gsMyTermID As String

    Public Const INI_FILE_NAME As String = "KyoQL.INI"

#Region " フォーマット文字列の設定 "
    ''' <summary>
    ''' Unlike the constants below this is a writable field, so other code can change it at run
    ''' time; with this value 1234567 shows as 1,234,567.
    ''' </summary>
    Public NUM_FMT As String = "#,#0"
    ''' <summary>
    ''' Two-digit year, month and day separated by slashes; the date-time form adds 24-hour time.
    ''' </summary>
    Public Const CON_FMT_DATE As String = "yy/MM/dd"
    Public Const CON_FMT_DATE_TIME As String = "yy/MM/dd HH:mm:ss"
    ''' <summary>
    ''' Groups thousands and keeps at most one decimal, rounding: 1234.56 shows as 1,234.6 and 1234
    ''' as 1,234 with no decimal point.
    ''' </summary>
    Public Const CON_FMT_NUM As String = "#,#0.#"
#End Region

#Region " 定数 "
    ''' <summary>
    ''' Only this order division takes AllocPickList's rack-area path.
    ''' </summary>
    Public Const SHIPPMENT As Integer = 1       ' 出荷指示
    ''' <summary>
    ''' This division, like every value other than SHIPPMENT, goes straight to stock allocation and
    ''' gets any unallocated remainder back from AllocPickList.
    ''' </summary>
    Public Const SUPPLYMENT As Integer = 2       ' 補正指示
#End Region

    ''' <summary>
    ''' The members are Shared ReadOnly, so they are read as themeColor.colError without an instance
    ''' and cannot be reassigned.
    ''' </summary>
    Structure themeColor
        Public Shared ReadOnly colError As System.Drawing.Color = Color.Red
        Public Shared ReadOnly colReadonly As System.Drawing.Color = Color.LightYellow
        Public Shared ReadOnly colInput As System.Drawing.Color = Color.White
        Public Shared ReadOnly colOK As System.Drawing.Color = Color.PaleGreen
        Public Shared ReadOnly colNG As System.Drawing.Color = Color.LightPink
    End Structure

    'ユーザーレベル変数用定数（smLEasyユーザー設定に合わせて定義）
    Enum userLevel
        ''' <summary>
        ''' Values run from 0 to 2, matching the Integer type of typeLoginInfo.gnUserLevel.
        ''' </summary>
        Worker = 0                         ' 作業者
        Manager = 1                         ' 管理者
        SysAdmin = 2                         ' システム担当、及び開発メンバー
    End Enum

#Region " ログイン情報を格納する型 "
    Structure typeLoginInfo
        Public gsUserID As String
        Public gsUserName As String
        Public gnUserLevel As Integer
        Public gsTermID As String            ' 2010/01/19 （フォームサイズ保存用に項目追加）
    End Structure

    ''' <summary>
    ''' LoginInfo.gsUserName is written as insert_user on every row AllocPickList and RackAreaPick
    ''' insert, so it should be filled before any allocation runs.
    ''' </summary>
    Public LoginInfo As typeLoginInfo
#End Region

    ' 入出荷処理区分
    Public ioDivArrval As String
    Public ioDivShipment As String
    Public ioDivRackIn As String
    Public ioDivRackOut As String
    Public ioDivAdjusment As String

    ' 設定用共通変数
    Public gsTop As String = ""
    ''' <summary>
    ''' Location codes that AllocPickList compares as text against each stock row's location.
    ''' </summary>
    Public gsArrivalLoca As String = "19999999999"  ' 入荷ロケ
    Public gsShippingLoca As String = "19899999999" ' 出荷ロケ
    ''' <summary>
    ''' The number of days added to the current time for t_allocate.expiry_date; with 1, an
    ''' allocation made today carries tomorrow's date, formatted yyyy/MM/dd.
    ''' </summary>
    Public gnAllocateLocaLimit As Integer = 1       ' ロケ割算(1=日)
    Public gbPickIncludeArrival As Boolean = False  ' ピックに入荷ロケも含める?

    'ピックリストを割当る
    Public Function AllocPickList(nPickNo As Long, nOrderDiv As Integer, nOrderRowID As Long, sItemCD As String,
                                  nPickQty As Decimal, sRackAddr As String, ByRef sqlDb As clsSqlDbIf) As Decimal
        ' The result is the quantity that could not be allocated. It stays zero when either
        ' rack-area call succeeds, because Exit Function leaves this initial value in place.
        AllocPickList = Decimal.Zero
        ' Collects every INSERT run in the location loop, so that a single log entry can list them
        ' all afterwards.
        Dim sLog As String = ""
        Dim sTmpSql As String = ""
        Dim resTmp As DataTable

        ' 出荷指示のみ未ロケ対応処理
        If (nOrderDiv = SHIPPMENT) Then
            ' The m_item lookup only decides whether the order is short of one box; if the item is
            ' missing, control goes straight to stock allocation.
            Dim resItem = New DataTable
            sTmpSql = "SELECT * FROM m_item WHERE item_cd=" & sqlDb.sqlStrEsc(sItemCD)
            If sqlDb.GetDataAll(resItem, sTmpSql) > 0 Then
                Dim nBoxQty As Integer = CInt(resItem.Rows(0)("box_qty").ToString)
                Dim nBigQty As Integer = CInt(resItem.Rows(0)("big_qty").ToString)
                Dim nCptQty As Integer = CInt(resItem.Rows(0)("cpt_qty").ToString)
                Dim nBoxNum As Integer = 0
                Dim nBigNum As Integer = 0
                Dim nCptNum As Integer = 0
                Dim nBaraNum As Integer = 0
                ' CInt rounds a fractional pick quantity before splitting, and only nBoxNum is
                ' used afterwards. Example: a box_qty of 24 with a pick of 10 gives nBoxNum 0, so
                ' the rack-area path is tried, while a pick of 30 gives nBoxNum 1 and skips it.
                CalcPack(CInt(nPickQty), nBoxQty, nBigQty, nCptQty, nBoxNum, nBigNum, nCptNum, nBaraNum)

                ' 未ロケの場合(出荷数 < 帳端数)
                If (nBoxNum = 0) Then
                    ' エリアトラン未ロケの場合はばらのまま引き落とし
                    If (RackAreaPick(nPickNo, nOrderDiv, nOrderRowID, sItemCD, nPickQty, sqlDb, sLog) = True) Then
                        ' A rack address was found and one t_picking row now covers the full
                        ' quantity, so no stock location is touched and 0 is returned.
                        Exit Function
                    End If
                End If
            End If
        End If

        ' GetStock gives the item's stock per location. The subquery sums alloc_qty over all
        ' t_allocate rows, so quantities reserved by any pick list reduce free_qty. Rows come
        ' largest now_qty first, so bigger locations are drawn before smaller ones.
        sTmpSql = "SELECT GST.item_cd, GST.location, GST.now_qty, ISNULL( ALOC.alloc_qty, 0 ) AS alloc_qty, ISNULL( GST.now_qty, 0 ) - ISNULL( ALOC.alloc_qty, 0 ) AS free_qty
                FROM dbo.GetStock(" & sqlDb.sqlStrEsc(sItemCD) & ", '') AS GST LEFT OUTER JOIN
                (   SELECT item_cd, location, SUM(alloc_qty) AS alloc_qty
                    FROM   t_allocate
                    GROUP BY item_cd, location 
                ) AS ALOC ON GST.item_cd = ALOC.item_cd AND GST.location = ALOC.location
                ORDER BY now_qty DESC"

        resTmp = New DataTable
        ' With no stock rows nothing is inserted or logged, and the whole quantity falls through
        ' to the shipment check below.
        If sqlDb.GetDataAll(resTmp, sTmpSql) > 0 Then
            ' A row passes the test below unless it is at gsShippingLoca, or at gsArrivalLoca
            ' while gbPickIncludeArrival is False; skipped rows leave nPickQty unchanged.
            For i As Integer = 0 To resTmp.Rows.Count - 1
                ' 在庫が0の場合は引当てない
                If (gbPickIncludeArrival = True And resTmp.Rows(i)("location") <> gsShippingLoca) OrElse
                   (resTmp.Rows(i)("location") <> gsArrivalLoca And resTmp.Rows(i)("location") <> gsShippingLoca) Then

                    ' Example: a pick of 10 over rows with free_qty 6, then 8, allocates 6
                    ' (leaving 4), then 4 (leaving 0), and then leaves the loop; a row with
                    ' free_qty -2 allocates 0 and changes nothing.
                    Dim nAllocQty As Decimal = Decimal.Zero
                    ' Take the whole remainder when this location covers it, otherwise all its
                    ' free quantity (none when allocated beyond its stock), carrying the rest to the
                    ' next location.
                    If resTmp.Rows(i)("free_qty") >= nPickQty Then
                        nAllocQty = nPickQty
                        nPickQty = Decimal.Zero
                    Else
                        nAllocQty = Math.Max(CDec(resTmp.Rows(i)("free_qty")), Decimal.Zero)
                        nPickQty = nPickQty - nAllocQty
                    End If

                    ' Zero-quantity allocations write no rows, so a fully reserved location leaves
                    ' no entry in t_picking or t_allocate.
                    If nAllocQty > Decimal.Zero Then
                        ' ロケ引き当てエリアトラン発行
                        sTmpSql = "INSERT INTO t_picking ( pick_no, order_div, order_no, is_allocate, location, item_cd, 
                                                    order_qty, result_qty, remain_qty, rack_addr, 
                                                    insert_date, insert_user ) VALUES ("
                        ' is_allocate 1 marks a stock-location allocation; order_qty and
                        ' remain_qty both start at the allocated amount, and result_qty starts at
                        ' 0.
                        sTmpSql = sTmpSql & sqlDb.sqlNumEsc(nPickNo)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nOrderDiv)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nOrderRowID)
                        sTmpSql = sTmpSql & ", 1"
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(resTmp.Rows(i)("location").ToString)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(resTmp.Rows(i)("item_cd").ToString)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nAllocQty)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(0)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nAllocQty)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(sRackAddr)
                        sTmpSql = sTmpSql & ",GETDATE()"
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(LoginInfo.gsUserName)
                        sTmpSql = sTmpSql & ")"
                        sqlDb.ExecuteSql(sTmpSql, -1)
                        sLog = sLog & sTmpSql & vbNewLine

                        ' ロケ引き当てトラン発行
                        sTmpSql = "INSERT INTO t_allocate ( pick_no, order_div, order_no, item_cd, location,
                                                     alloc_qty, expiry_date, insert_date, insert_user ) VALUES ("
                        ' This is the row that later runs of the stock query sum into alloc_qty,
                        ' so it lowers free_qty at this location for every other pick list until
                        ' it is deleted.
                        sTmpSql = sTmpSql & sqlDb.sqlNumEsc(nPickNo)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nOrderDiv)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nOrderRowID)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(resTmp.Rows(i)("item_cd").ToString)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(resTmp.Rows(i)("location").ToString)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlNumEsc(nAllocQty)
                        sTmpSql = sTmpSql & "," & sqlDb.sqlDatEsc(Now.AddDays(gnAllocateLocaLimit).ToString("yyyy/MM/dd"))
                        sTmpSql = sTmpSql & ",GETDATE()"
                        sTmpSql = sTmpSql & "," & sqlDb.sqlStrEsc(LoginInfo.gsUserName)
                        sTmpSql = sTmpSql & ")"
                        sqlDb.ExecuteSql(sTmpSql, -1)
                        sLog = sLog & sTmpSql & vbNewLine
                    End If

                    ' Stops scanning once the request is fully covered; otherwise the next
                    ' location is tried with the reduced nPickQty.
                    If nPickQty <= 0 Then Exit For
                End If
            Next
            ' Written once per call whenever stock rows exist, holding every INSERT from the loop,
            ' or none if every row was skipped or had no free quantity.
            writeLog(LogDiv.DataRegst, "ピックリストを割当ました。以下のSQLを実行しました。" & vbNewLine & sLog, "", Nothing)
        End If

        ' 出荷指示のみ未ロケ対応処理
        If (nOrderDiv = SHIPPMENT) And (nPickQty > Decimal.Zero) Then
            ' A shipment remainder, including one left after a partial stock allocation, becomes a
            ' single rack-area row for the leftover quantity.
            If (RackAreaPick(nPickNo, nOrderDiv, nOrderRowID, sItemCD, nPickQty, sqlDb, sLog) = True) Then
                Exit Function
            End If
        End If

        ' ロケが引き当たらなかった品目は、エラーをピックリストに設定して戻す
        AllocPickList = nPickQty

    End Function

    ' エリアトラン発行処理
    Private Function RackAreaPick(nPickNo As Long, nOrderDiv As Integer, nOrderRowID As Long, sItemCD As String,
                                  nPickQty As Decimal, ByRef sqlDb As clsSqlDbIf, ByRef sLog As String) As Boolean

        ' Returns True after inserting one t_picking row at the item's rack address for this
        ' place, and False when the item has no rack address there. Because sLog is ByRef, the
        ' caller's log gains the INSERT.
        Dim sSql As String

        ' ロケ引き当てトラン発行
        sSql = String.Format("SELECT rack_addr FROM m_rack_addr WHERE place_cd={0} AND item_cd={1} ORDER BY rack_addr",
                        sqlDb.sqlStrEsc(gsMyPlaceCd), sqlDb.sqlStrEsc(sItemCD))
        Dim resTmp As DataTable = New DataTable()
        If sqlDb.GetDataAll(resTmp, sSql) > 0 Then
            ' ORDER BY rack_addr makes the first row the lowest address, so the same address is
            ' chosen on every call while the master data is unchanged.
            Dim sRackAddr As String = resTmp.Rows(0)("rack_addr") & ""
            sSql = "INSERT INTO t_picking ( pick_no, order_div, order_no, is_allocate, location, item_cd, 
                                                    order_qty, result_qty, remain_qty, rack_addr, 
                                                    insert_date, insert_user ) VALUES ("
            sSql = sSql & sqlDb.sqlNumEsc(nPickNo)
            sSql = sSql & "," & sqlDb.sqlNumEsc(nOrderDiv)
            sSql = sSql & "," & sqlDb.sqlNumEsc(nOrderRowID)
            ' is_allocate 0, with the rack address in location and NULL in rack_addr, sets this
            ' row apart from stock allocations. No t_allocate row is written, so it reserves no
            ' stock quantity.
            sSql = sSql & ", 0"
            sSql = sSql & "," & sqlDb.sqlStrEsc(sRackAddr)
            sSql = sSql & "," & sqlDb.sqlStrEsc(sItemCD)
            sSql = sSql & "," & sqlDb.sqlNumEsc(nPickQty)
            sSql = sSql & "," & sqlDb.sqlNumEsc(0)
            sSql = sSql & "," & sqlDb.sqlNumEsc(nPickQty)
            sSql = sSql & ",NULL"
            sSql = sSql & ",GETDATE()"
            sSql = sSql & "," & sqlDb.sqlStrEsc(LoginInfo.gsUserName)
            sSql = sSql & ")"
            sqlDb.ExecuteSql(sSql, -1)
            sLog = sLog & sSql & vbNewLine
            Return True
        End If
        Return False
    End Function


    'ピックリストの割当を解除
    Public Sub UndoPickList(nPickNo As Long, nOrderDiv As Integer, nOrderRowID As Long,
                            ByRef sqlDb As clsSqlDbIf)
        ' Both DELETEs go in one ExecuteSql call, separated by semicolons. They match the same
        ' three keys that AllocPickList and RackAreaPick write, so rows from both paths are
        ' removed and their quantities stop counting in alloc_qty.
        Dim sSql As String = ""
        sSql &= "DELETE FROM t_picking WHERE " & sqlDb.MakeSqlNumber("pick_no", CStr(nPickNo), "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_div", CStr(nOrderDiv), "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_no", CStr(nOrderRowID), "=", "") & ";"
        sSql &= "DELETE FROM t_allocate WHERE " & sqlDb.MakeSqlNumber("pick_no", CStr(nPickNo), "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_div", CStr(nOrderDiv), "=", "") &
                " AND " & sqlDb.MakeSqlNumber("order_no", CStr(nOrderRowID), "=", "") & ";"
        sqlDb.ExecuteSql(sSql, -1)
        writeLog(LogDiv.DataRegst, "ピックリストを解除しました。以下のSQLを実行しました。" & vbNewLine & sSql, "", Nothing)
    End Sub

    'ピース数からケース個数、端数に変更する
    Public Sub CalcPack(ByVal qty As Integer, ByVal containBox As Integer, ByVal containBig As Integer, ByVal containCpt As Integer,
                        ByRef box As Integer, ByRef big As Integer, ByRef cpt As Integer, ByRef bara As Integer)
        ' Outputs are reset first, so a zero quantity returns all zeros. Each level splits the
        ' loose pieces the previous level left, and a contain count of 0 or below skips that
        ' level. Example: qty 30 with box 24, big 4 and carton 0 gives box 1, then big 1 from the
        ' 6 left, cpt 0 and bara 2.
        box = 0
        bara = 0
        big = 0
        cpt = 0
        If Not (qty = 0) Then
            If (containBox > 0) Then
                box = Math.Floor(qty / containBox)
                bara = qty Mod containBox
            Else
                box = 0
                bara = qty
            End If
            ' 大入数に切り下げ
            If (containBig > 0) Then
                big = Math.Floor(bara / containBig)
                bara = bara Mod containBig
            Else
                big = 0
            End If
            ' カートン入数に切り下げ
            If (containCpt > 0) Then
                cpt = Math.Floor(bara / containCpt)
                bara = bara Mod containCpt
            Else
                cpt = 0
            End If
        End If
    End Sub
End Module
