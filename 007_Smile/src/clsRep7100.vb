' Builds the picking list report in one of two modes, shipment or restocking, from picking rows
' selected by pick number, through a report library driven by an object ID. PrintReport asks for a
' printer and a preview choice, then runs MakeReport more than once. The first pass writes to the
' RDF file and serves mainly to count pages into nMaxPage, so that a later pass can print correct
' page/total headers. Each pass opens the report in InitializeReport and reads the rows. It draws
' a header for each pick number or each 18 rows, ends pages through DrawReportFooter, and closes
' the report in FinalizeReport. The passes share state through fields such as pID, nPage,
' nMaxPage, nLineNo and nMode.
Option Explicit On

Imports ClosedXML.Excel
Imports System.Runtime.InteropServices
Imports jvrvbnetdll

''' <summary>
''' One instance holds the state of a print run, and fields such as nMaxPage keep their values after
''' PrintReport returns.
''' </summary>
Public Class clsRep7100
    Private Const JFM_NAME As String = "ピッキングリスト"
    Private Const PG_TITLE As String = "REP7100"

    ''' <summary>
    ''' Passed to jvSetForm as the X and Y offsets of the form.
    ''' </summary>
    Private PRINT_MARGIN_X As Integer = 0
    Private PRINT_MARGIN_Y As Integer = 0

    ''' <summary>
    ''' Set from the printer dialog; when True, every pass writes to the RDF file and the preview
    ''' form shows it.
    ''' </summary>
    Private bPreviewFlag As Boolean = False

    Private sSelectPrinter As String = ""           ' ユーザーで選択したプリンタ名

    ''' <summary>
    ''' Field initializers run in declaration order, so sFormFolder must stay above the two file
    ''' names built from it.
    ''' </summary>
    Private sFormFolder As String = Application.StartupPath & "\jfm"
    Private sJfmFileName As String = sFormFolder & "\" & JFM_NAME & ".jfm"       ' 帳票フォームファイル(*.JFM)
    Private sRdfFileName As String = sFormFolder & "\" & JFM_NAME & ".rdf"       ' 印刷データファイル(*.RDF)

    ''' <summary>
    ''' Default title only; PrintReport overwrites it from nMode before any pass draws a header.
    ''' </summary>
    Private sReportName As String = "ピッキングリスト　【補充】"

    Private sPrintDocumentName As String = JFM_NAME
    ''' <summary>
    ''' Zero means no report object is open; InitializeReport sets it, and FinalizeReport or the
    ''' error path of MakeReport resets it to zero.
    ''' </summary>
    Private pID As Long = 0                      ' Jv_Print Object ID
    Private nRet As Long = 0                     ' TMP
    ''' <summary>
    ''' Page total of the last completed pass, zero until a pass finishes; when not previewing,
    ''' InitializeReport also uses it to choose the RDF file (zero) or the printer (non-zero).
    ''' </summary>
    Private nMaxPage As Integer = 0              ' MAXページ
    Private nPage As Integer = 0                 ' ページカウント
    ''' <summary>
    ''' Taken once when the instance is created, so all pages and all passes show the same print
    ''' time.
    ''' </summary>
    Private sPrintDTTM As String = DateAndTime.Now.ToString("yyyy/MM/dd HH:mm:ss")

    Private sSelID As String = ""

    Private nHeightCurrentTop As Long = 0
    Private nHeightPageMax As Integer = 0
    Private nHeightHeader As Integer = 0
    Private nHeightGrpHeader As Integer = 0
    Private nHeightDetail As Integer = 0
    Private nHeightFooter As Integer = 0

    ''' <summary>
    ''' Line number within the current page; before the loop MakeReport sets it to Integer.MaxValue
    ''' as a marker that no page is open yet.
    ''' </summary>
    Private nLineNo As Integer = 1          ' 明細行カウント
    Public gbShowMsgBox As Boolean = True   ' Falseの場合、ログ出力
    ''' <summary>
    ''' Compared with SHIPPMENT and SUPPLYMENT; a value matching neither sets no SQL text and fills
    ''' no mode-specific fields.
    ''' </summary>
    Private nMode As Integer

    ''' <summary>
    ''' The dialog is disposed on both the cancel and the accept path; on cancel the stored printer
    ''' and preview choice are left as they were.
    ''' </summary>
    Private Function SelectPrinter() As Boolean
        ' プリンター選択・プレビューの有無

        Dim Dlg As New frmJvSelect

        If (Dlg.ShowDialog = Windows.Forms.DialogResult.Cancel) Then
            Dlg.Dispose()
            Return False
        End If
        sSelectPrinter = Dlg.sSelectPrinter
        bPreviewFlag = Dlg.bPreviewFlag
        Dlg.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' _nMode 1 prints the shipping list and 2 the restocking list. Returns False if the printer
    ''' dialog is cancelled, if a report pass fails (including when there are no rows), or if the
    ''' preview is not closed with OK.
    ''' </summary>
    Public Function PrintReport(ByVal pSelID As String, ByVal _nMode As Integer) As Boolean

        Dim bRtn As Boolean = False

        '印刷モード設定
        nMode = _nMode

        ' プリンター選択・印刷・プレビュー制御
        If (Not SelectPrinter()) Then
            Return False
        End If

        '印刷モードによりタイトル分け
        Select Case nMode
            Case SHIPPMENT
                sReportName = "ピッキングリスト　【出庫】"
            Case SUPPLYMENT
                sReportName = "ピッキングリスト　【補充】"
        End Select

        sSelID = pSelID  '選択対象ID

        ' 帳票ファイル作成
        If Not MakeReport(sSelID) Then
            Return False
        End If
        If bPreviewFlag Then
            ' The second preview pass rewrites the same RDF file, now with the page total known.
            If Not MakeReport(sSelID) Then '帳票ファイル作成
                Return False
            End If

            ' プレビュー
            Dim frmPre As New frmJvPreview(sRdfFileName)
            frmPre.PrinterName = sSelectPrinter
            If (frmPre.ShowDialog <> Windows.Forms.DialogResult.OK) Then
                frmPre.Dispose()
                Return False
            End If
            frmPre.Dispose()

        Else
            ' 印刷(直接印刷)
            If Not MakeReport(sSelID) Then
                Return False
            End If

            ' nMaxPage here is the page count of the printing pass.
            Dim sMSG As String = String.Format("ピッキングリストを {0}枚 印刷しました。", nMaxPage)
            If gbShowMsgBox Then
                MessageShow(LogDiv.MsgInformation, sMSG, PG_TITLE, MessageBoxButtons.OK, Nothing, pSelID)
            Else
                writeLog(LogDiv.PrintProc, sMSG & vbCrLf & pSelID, PG_TITLE, Nothing)
            End If
            Return True
        End If

        Return True

    End Function

    ' 選択IDの一覧を数値のみで組み立て直す
    Private Function SafeIdList(ByVal sIDs As String) As String
        Dim lstID As New List(Of String)
        For Each sToken As String In (sIDs & "").Split(","c)
            Dim sTrim As String = sToken.Trim()
            If System.Text.RegularExpressions.Regex.IsMatch(sTrim, "^('\d+'|\d+)$") Then lstID.Add(sTrim)
        Next
        Return String.Join(",", lstID)
    End Function

    ' 帳票ファイルの作成
    Private Function MakeReport(ByVal sSelID As String) As Boolean

        ' The connection is closed in the Finally block on every exit, including the no-row and
        ' failure returns.
        Dim cSS As New clsSqlDbIf(basMain.sqlPreference, False)
        Dim sSQL As String = ""

        Try
            cSS.Connect()
            Dim dtTest As New DataTable

            Select Case nMode
                Case SHIPPMENT

                    ' Ordering by is_allocate DESC puts non-zero (allocated) rows ahead of zero
                    ' ones within each pick number; the INNER join on t_shipment.serve_id drops
                    ' picking rows whose shipment or serve has no match, despite the LEFT join
                    ' before it.
                    sSQL = "SELECT  t_picking.pick_no, t_picking.location, t_picking.is_allocate, t_picking.order_qty, t_picking.item_cd, t_picking.rack_addr,
                            m_item.item_name, m_item.box_qty, m_item.big_qty, m_item.cpt_qty, m_serve.serve_name,
                            t_shipment.place_cd, t_shipment.table_no, t_shipment.line_no, t_shipment.order_no, t_shipment.plan_date, t_shipment.serve_id, t_shipment.memo
                    FROM t_picking
                        INNER JOIN
                            m_item ON t_picking.item_cd = m_item.item_cd
                        LEFT OUTER JOIN
                            t_shipment ON t_picking.order_no = t_shipment.row_id
                        INNER JOIN
                            m_serve ON t_shipment.serve_id = m_serve.serve_id
                    WHERE t_picking.pick_no IN ( " & SafeIdList(sSelID) & " )
                    ORDER BY t_picking.pick_no, t_picking.is_allocate DESC, t_picking.location, t_picking.order_qty"

                Case SUPPLYMENT

                    ' Restocking rows need only item data and are ordered by rack address within
                    ' each pick number.
                    sSQL = "SELECT  t_picking.pick_no, t_picking.location, t_picking.is_allocate, t_picking.order_qty, t_picking.item_cd, t_picking.rack_addr,
                            m_item.item_name, m_item.box_qty, m_item.big_qty, m_item.cpt_qty
                    FROM t_picking
                        INNER JOIN
                            m_item ON t_picking.item_cd = m_item.item_cd
                    WHERE t_picking.pick_no IN ( " & SafeIdList(sSelID) & " )
                    ORDER BY t_picking.pick_no, t_picking.rack_addr, t_picking.order_qty"

            End Select

            Dim nDTCnt As Long = cSS.GetDataAll(dtTest, sSQL)

            ' No rows ends the pass before any report object is created, so nothing is left open.
            If (nDTCnt = 0) Then
                Dim sMSG As String = String.Format("PickNo:{0}" & vbCrLf & "ピッキングリストが存在しませんでした。", sSelID)
                If gbShowMsgBox Then
                    MessageShow(LogDiv.MsgInformation, sMSG, PG_TITLE, MessageBoxButtons.OK, Nothing, "")
                Else
                    writeLog(LogDiv.PrintProc, sMSG, PG_TITLE, Nothing)
                End If

                Return False
            End If

            '初期化
            If Not InitializeReport(bPreviewFlag) Then
                Return False
            End If

            ' Reset for each pass so page numbering restarts; Integer.MaxValue forces a header on
            ' the first row and tells the loop that no footer is due yet.
            nPage = 0
            nLineNo = Integer.MaxValue
            Dim iPRVrackaddr As String = ""
            Dim iPRVPickNo As Long = 0

            For i = 0 To dtTest.Rows.Count - 1

                ' Prefixing "0" lets an empty pick_no parse as 0 instead of failing; "125" becomes
                ' "0125", which is 125.
                Dim iPickNo As Long = CLng("0" & dtTest.Rows(i)("pick_no"))

                'ブレイクがあるか、１ページ１８行を超える場合の処理
                If iPRVPickNo <> iPickNo Or nLineNo > 18 Then

                    'フッダー行書き込み
                    If nLineNo <> Integer.MaxValue Then
                        ' A page ends here when the pick number changes or nLineNo passes 18, so a
                        ' page holds at most 18 rows; on the first row the Integer.MaxValue marker
                        ' skips this footer but still opens a header.
                        DrawReportFooter()
                    End If

                    'ページ行数カウントを１に
                    nLineNo = 1

                    'ヘッダー行書き込み
                    DrawReportHeader(iPickNo)

                End If


                ' The location is printed only on the first row of each run of equal locations,
                ' after a row_line section is drawn; repeated rows leave the field blank.
                Dim iRackAddr As String = dtTest.Rows(i)("location") & ""

                'ロケーションブレイクしている場合
                Dim iBreakRack As String = ""
                If iRackAddr <> iPRVrackaddr Then
                    ' An is_allocate of 0 marks the location with " ※".
                    iBreakRack = iRackAddr & If(dtTest.Rows(i)("is_allocate") = 0, " ※", "")

                    '行の色づけ
                    nRet = jvrvbnetdll.jvSetSection(pID, "row_line")
                    nRet = jvrvbnetdll.jvDrawSection(pID, 1)

                End If

                iPRVrackaddr = iRackAddr
                iPRVPickNo = iPickNo

                ' Even page lines use the row_even section and odd ones use row, so the first row
                ' on each page uses row.
                If nLineNo Mod 2 = 0 Then
                    nRet = JVRVBNETDLL.jvSetSection(pID, "row_even")
                Else
                    nRet = JVRVBNETDLL.jvSetSection(pID, "row")
                End If

                'REPORT データの設定
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "Location", iBreakRack)

                'オーダー済み
                Select Case nMode
                    Case SHIPPMENT
                        ' Only shipment rows carry table, line and order numbers.
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "TableNo", dtTest.Rows(i)("table_no") & "")
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "LineNo", dtTest.Rows(i)("line_no") & "")
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "OrderNo", dtTest.Rows(i)("order_no") & "")
                    Case SUPPLYMENT
                End Select

                nRet = JVRVBNETDLL.jvSetFieldText(pID, "ItemCD", dtTest.Rows(i)("item_cd") & "")
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "ItemName", dtTest.Rows(i)("item_name") & "")

                '出荷数量
                Dim nPack As Integer = CInt(dtTest.Rows(i)("order_qty").ToString)

                '箱、内箱（またはボール）、ケース、バラ数をセット
                Dim nPackInOfBox As Integer = CInt(dtTest.Rows(i)("box_qty").ToString)
                ' CInt of ToString fails on a null column, which aborts the pass through the Catch
                ' block.
                Dim nPackInOfBall As Integer = CInt(dtTest.Rows(i)("big_qty").ToString)
                Dim nPackInOfCase As Integer = CInt(dtTest.Rows(i)("cpt_qty").ToString)

                ' The four totals start at zero and go to CalcPack with the ordered quantity and
                ' the box_qty, big_qty and cpt_qty pack sizes.
                Dim nCalcTotalBox As Integer = 0
                Dim nCalcTotalBall As Integer = 0
                Dim nCalcTotalCase As Integer = 0
                Dim nCalcTotalBara As Integer = 0

                'ケース、ボール、バラを計算
                Call basSmileCommon.CalcPack(nPack, nPackInOfBox, nPackInOfBall, nPackInOfCase,
                                     nCalcTotalBox, nCalcTotalBall, nCalcTotalCase, nCalcTotalBara)

                'それぞれセット
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "Qty", CStr(nPack))
                ' The "#,#" format groups thousands and prints nothing for zero, so 1234 shows as
                ' "1,234" and a zero count leaves the cell blank; Qty uses CStr and prints "0".
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "Contain", nPackInOfBox.ToString("#,#"))
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "box", nCalcTotalBox.ToString("#,#"))
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "big", nCalcTotalBall.ToString("#,#"))
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "cpt", nCalcTotalCase.ToString("#,#"))
                nRet = JVRVBNETDLL.jvSetFieldText(pID, "Bara", nCalcTotalBara.ToString("#,#"))

                'オーダー済み
                Select Case nMode
                    Case SHIPPMENT

                        'ラック番号をセット
                        Dim sReturnValue As String
                        ' Shipment rows look up the rack address in m_rack_addr by place and item,
                        ' with both values escaped by sqlStrEsc; restocking rows take
                        ' t_picking.rack_addr instead.
                        sReturnValue = cSS.DLookup("rack_addr", "m_rack_addr", "place_cd=" & cSS.sqlStrEsc(dtTest.Rows(i)("place_cd") & "") &
                                                  " AND item_cd=" & cSS.sqlStrEsc(dtTest.Rows(i)("item_cd") & ""))

                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "DlvDate", Format(dtTest.Rows(i)("plan_date"), "yy/MM/dd") & "")
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "RackAddr", sReturnValue)

                        'オーダー済みの場合、サーブと備考をセット
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "ServeName", dtTest.Rows(i)("serve_name") & "")
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "Memo", dtTest.Rows(i)("memo") & "")

                    Case SUPPLYMENT
                        nRet = JVRVBNETDLL.jvSetFieldText(pID, "RackAddr", dtTest.Rows(i)("rack_addr") & "")
                End Select

                ' Draws the chosen detail section; nLineNo then moves to the next line, so after
                ' 18 rows the next row opens a new page.
                nRet = JVRVBNETDLL.jvDrawSection(pID, 1)

                '現在の行数を+１
                nLineNo += 1

                'Tポジションの情報を取得しておく
                nHeightCurrentTop = jvrvbnetdll.jvGetLong(pID, JV_CURRENT_TOP)

            Next

            '最後にMAXページを代入
            nMaxPage = nPage

            'フッダー行書き込み
            DrawReportFooter()

            'クリーンアップ
            If Not FinalizeReport() Then
                ' A completed loop has already set nMaxPage to this pass's page count and ended
                ' the last page.
                Return False
            End If

        Catch ex As Exception
            ' The message carries the exception text, the last database error and the SQL of this
            ' pass.
            Dim sMSG As String = String.Format("ピッキングリスト作成中にエラーが発生しました。MSG:{0} LASTERR:{1} SQL:{2}", ex.Message, cSS.LastErrorMessage, sSQL)
            If gbShowMsgBox Then
                MessageShow(LogDiv.MsgError, sMSG, PG_TITLE, MessageBoxButtons.OK, Nothing, "")
            Else
                writeLog(LogDiv.PrintProc, sMSG, PG_TITLE, Nothing)
            End If
            ' A report object left open by the failure is closed.
            If pID > 0 Then nRet = jvrvbnetdll.jvClose(pID) : pID = 0
            Return False
        Finally
            cSS.Disconnect()
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Ends the page first when the header would not fit below the current top, then counts a page;
    ''' since each header follows a jvEndPage, nPage counts the pages started in this pass.
    ''' </summary>
    Private Sub DrawReportHeader(ByVal nPickNo As Long)

        '上から２行目以降からスタート
        nHeightCurrentTop = jvrvbnetdll.jvGetLong(pID, JV_CURRENT_TOP)
        If Not nHeightCurrentTop + nHeightHeader <= nHeightPageMax Then
            nRet = jvrvbnetdll.jvEndPage(pID)
            nHeightCurrentTop = jvrvbnetdll.jvGetLong(pID, JV_CURRENT_TOP)
        End If

        'ページカウントを＋＋
        nPage += 1

        ' The QR code text is "PIC", a tab and the pick number.
        nRet = JVRVBNETDLL.jvSetSection(pID, "page_header")

        'レポートタイトル
        nRet = JVRVBNETDLL.jvSetFieldBarcode(pID, "PicQR", "PIC" & vbTab & nPickNo, Space(256))
        nRet = JVRVBNETDLL.jvSetFieldText(pID, "PrintDate", sPrintDTTM)
        ' Page and total are padded to three characters, e.g. page 1 of 3 gives "  1/  3"; while
        ' nMaxPage is still 0 in the first pass this shows "  1/  0".
        nRet = JVRVBNETDLL.jvSetFieldText(pID, "ThisPage", nPage.ToString.PadLeft(3) & "/" & nMaxPage.ToString.PadLeft(3))
        nRet = JVRVBNETDLL.jvSetFieldText(pID, "ReportTitle", sReportName)
        nRet = JVRVBNETDLL.jvSetFieldText(pID, "PickNo", nPickNo)

        nRet = JVRVBNETDLL.jvDrawSection(pID, 1)

        ' The top after the header is saved for the next fit check.
        nHeightCurrentTop = jvrvbnetdll.jvGetLong(pID, JV_CURRENT_TOP)
    End Sub

    ''' <summary>
    ''' Ends the current page only; no page_footer section is drawn here.
    ''' </summary>
    Private Sub DrawReportFooter()

        nRet = JVRVBNETDLL.jvEndPage(pID)
        nHeightCurrentTop = jvrvbnetdll.jvGetLong(pID, JV_CURRENT_TOP)

    End Sub
    ' レポートの初期化
    Private Function InitializeReport(ByVal bPreview As Boolean) As Boolean

        ' Returns True only when the object is created and the printer setup, form open and
        ' jvStartDoc all succeed; each later failure closes the object.
        Dim bRtn As Boolean = False

        ' レポートオブジェクトの生成
        If bPreview Then
            ' プレビュー表示の場合
            pID = jvrvbnetdll.jvCreate(JV_RDF, 0, 0, 0, A4_YOKO_WIDTH, A4_YOKO_HIGHT, sRdfFileName)
        Else
            ' Without preview, a pass with nMaxPage zero writes to the RDF file, and later passes
            ' go straight to the printer.
            If nMaxPage = 0 Then
                pID = jvrvbnetdll.jvCreate(JV_RDF, 0, 0, 0, A4_YOKO_WIDTH, A4_YOKO_HIGHT, sRdfFileName)
            Else
                pID = jvrvbnetdll.jvCreate(JV_PRINTER, 0, 0, 0, A4_YOKO_WIDTH, A4_YOKO_HIGHT, "")
            End If
        End If

        ' プリンタドライバの設定
        nRet = JVRVBNETDLL.jvSetDevMode(pID, 1, sSelectPrinter, String.Format("{0},{1},", JV_ORIENT_LANDSCAPE, JV_SIZE_A4))

        ' A printer setup error is shown with its code, the object is closed, and the function
        ' returns False.
        If nRet <> 0 Then
            Select Case nRet
                Case JV_ERR_PRINTERNAME
                    MessageBox.Show("[" & nRet & "]:プリンタドライバ名が正しくありません。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case JV_ERR_PARAMETER
                    MessageBox.Show("[" & nRet & "]:プリンタドライバのパラメータ設定が正しくありません。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case Else
                    MessageBox.Show("[" & nRet & "]:プリンタドライバ設定でエラーが発生しました。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

            If pID <> 0 Then
                nRet = jvrvbnetdll.jvClose(pID)
            End If

        ElseIf pID <= 0 Then
            ' エラーの場合は IDに「.5」が付加された数が返ってきます.
            MessageBox.Show("jvCreate Error " & pID, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            '複写
            nRet = jvrvbnetdll.jvSetLong(pID, 9, 1)

            ' 帳票フォームファイルのオープン
            '   0:文字ﾍﾟｰｽ横,文字ﾍﾟｰｽ縦,副尺(1/10mm単位）,主尺(1/1000mm単位),ライン幅
            '例）0,0,100,100,100
            '   1:文字、セル位置単位 ( 1 .. N 文字単位) 
            '   2:印字、直線位置単位 (-N .. 0 .. N 1/1000mm単位）
            '   3:間引き率(100% == 直線なし)
            '   4:間引き率(100% == 直線なし)
            nRet = JVRVBNETDLL.jvSetForm(pID, sJfmFileName, 1, "", 100, PRINT_MARGIN_X, PRINT_MARGIN_Y)
            ' A form that fails to open closes the object.
            If nRet <> 0 Then
                MessageBox.Show("フォームファイルのオープンに失敗しました。" & vbCrLf & sJfmFileName, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                If pID <> 0 Then
                    nRet = jvrvbnetdll.jvClose(pID)
                End If

            Else

                ' セクション(高さ)の取得
                nHeightPageMax = jvrvbnetdll.jvGetLong(pID, JV_DRAW_HEIGHT)

                ' Heights of the page, header, detail and footer sections are read once per pass;
                ' DrawReportHeader uses the page and header heights for its fit check.
                nRet = JVRVBNETDLL.jvSetSection(pID, "page_header")
                nHeightHeader = jvrvbnetdll.jvGetLong(pID, JV_SECTION_HEIGHT)

                nRet = JVRVBNETDLL.jvSetSection(pID, "row")
                nHeightDetail = jvrvbnetdll.jvGetLong(pID, JV_SECTION_HEIGHT)

                nRet = JVRVBNETDLL.jvSetSection(pID, "page_footer")
                nHeightFooter = jvrvbnetdll.jvGetLong(pID, JV_SECTION_HEIGHT)

                ' 印刷の開始
                nRet = JVRVBNETDLL.jvStartDoc(pID, sPrintDocumentName, "")
                ' Only a successful jvStartDoc makes the function return True.
                If nRet <> 0 Then
                    MessageBox.Show("印刷の開始を行えませんでした。" & vbCrLf & Err.ToString, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If pID <> 0 Then
                        nRet = jvrvbnetdll.jvClose(pID)
                    End If

                Else
                    bRtn = True
                End If

            End If

        End If

        Return bRtn

    End Function

    ' 帳票作成のクリーンアップ
    Private Function FinalizeReport() As Boolean

        ' jvEndDoc returns 0 on success; on failure the object is closed and pID cleared before
        ' returning False.
        Dim bRtn As Boolean = False

        ' 正常の場合 0 が返ります
        nRet = jvrvbnetdll.jvEndDoc(pID)
        If nRet <> 0 Then
            MessageBox.Show("jvEndDoc Error " & nRet, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            jvrvbnetdll.jvClose(pID)
            pID = 0
            Return False
        End If

        ' レポートオブジェクトの破棄
        nRet = JVRVBNETDLL.jvClose(pID)
        If nRet <> 0 Then
            MessageBox.Show("jvClose Error " & nRet, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' pID goes back to zero after a successful close, which marks that no report object is
        ' open.
        pID = 0
        Return True

    End Function

End Class
