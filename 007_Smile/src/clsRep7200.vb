' Prints or previews the arrival (入庫) list for a comma-separated set of t_arrival row IDs through
' the jvrvbnetdll report engine. PrintReport asks for a printer and a preview choice, then runs
' MakeReport twice. The first pass lays out the report to learn the page count and keeps it in
' nMaxPage, so the second pass can print page headers as page/total. MakeReport reads the rows,
' opens a report object with InitializeReport, draws a header section for each page and one detail
' section for each row, then closes the object with FinalizeReport. The report handle, the page
' counters and the measured section heights are instance fields that all these methods share, so
' they must run on one instance in this order.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class clsRep7200

    'レポート定義体(JFM)オブジェクトのファイル名
    Private Const JFM_NAME As String = "入庫リスト"
    '呼び出しPG名
    Private Const PG_TITLE As String = "REP7200"

    '印字原点
    Private PRINT_MARGIN_X As Integer = 0    ' 左端からの開始位置
    ''' <summary>
    ''' Both margins are passed to jvSetForm in InitializeReport as the offset of the form's origin.
    ''' </summary>
    Private PRINT_MARGIN_Y As Integer = 0    ' 上端からの開始位置

    'プレビューフラグ True=プレビューする False=印刷する
    Private bPreviewFlag As Boolean = False

    '選択プリンタ名
    Private sSelectPrinter As String = ""

    ''' <summary>
    ''' Field initializers run in declaration order, so this folder must be declared before the JFM
    ''' and RDF paths built from it, which become &lt;startup&gt;\jfm\入庫リスト.jfm and .rdf.
    ''' </summary>
    Private sFormFolder As String = System.Windows.Forms.Application.StartupPath & "\jfm"
    'フォーム定義情報(JFM)ファイル名
    Private sJfmFileName As String = sFormFolder & "\" & JFM_NAME & ".jfm"
    'レポートデータ(RDF)ファイル名
    Private sRdfFileName As String = sFormFolder & "\" & JFM_NAME & ".rdf"
    'レポート名称
    Private sReportName As String = JFM_NAME
    'レポートドキュメント名称
    Private sPrintDocumentName As String = JFM_NAME

    ''' <summary>
    ''' Handle of the open report object returned by jvCreate, where zero means none is open.
    ''' FinalizeReport and the Catch in MakeReport reset it to zero after closing. It is held as a
    ''' Long but passed to every jv call through CInt.
    ''' </summary>
    Private pID As Long = 0     'ID
    Private nRet As Long = 0   'RDF作成、印字処理の戻り値
    ''' <summary>
    ''' Set from nPage at the end of each MakeReport pass. InitializeReport reads a value of 0 as
    ''' the counting pass, and DrawReportHeader prints the value as the total, so the first pass
    ''' shows a total of 0 and the second shows the real count.
    ''' </summary>
    Private nMaxPage As Integer = 0    '頁数値の保持
    ''' <summary>
    ''' Incremented once per page header by DrawReportHeader and reset to 0 at the start of each
    ''' pass.
    ''' </summary>
    Private nPage As Integer = 0       '現在の頁位置保持

    ''' <summary>
    ''' Captured once when the instance is created, so every page in both passes carries the same
    ''' print time.
    ''' </summary>
    Private sPrintDTTM As String = Now.ToString("yyyy/MM/dd HH:mm:ss")      '印刷日時

    Private sSelID As String = ""

    ''' <summary>
    ''' Current vertical draw position, read back with JV_CURRENT_TOP after each section is drawn or
    ''' page is ended, and compared with nHeightPageMax in the fit checks.
    ''' </summary>
    Private nHeightCurrentTop As Long = 0   '現在の高さ
    ''' <summary>
    ''' These heights are measured from the form in InitializeReport and only read after that.
    ''' </summary>
    Private nHeightPageMax As Integer = 0   'jvEndPage位置
    Private nHeightHeader As Integer = 0    'ヘッダー継続高さ
    Private nHeightGrpHeader As Integer = 0 'グループヘッダー継続高さ
    Private nHeightDetail As Integer = 0    '明細継続高さ
    Private nHeightFooter As Integer = 0    'フッター継続高さ

    ''' <summary>
    ''' Row counter within the current page, reset to 1 at each header and used to alternate row
    ''' sections. MakeReport sets it to Integer.MaxValue to mark that no page has been started yet.
    ''' </summary>
    Private nLineNo As Integer = 1          '行番号

    ''' <summary>
    ''' When False, the messages from PrintReport and MakeReport go to writeLog instead of a dialog.
    ''' The MessageBox.Show calls in InitializeReport and FinalizeReport ignore this flag.
    ''' </summary>
    Public gbShowMsgBox As Boolean = True    '例外発生時にメッセージボックスを表示するか否か

    ''' <summary>
    ''' プリンタ選択画面を開く
    ''' </summary>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Private Function SelectPrinter() As Boolean
        ' Any dialog result other than Cancel counts as acceptance. The chosen printer name and
        ' preview flag are then copied into the fields that InitializeReport and the preview form
        ' use, and the form is disposed on both paths.
        Dim frmSelPrinter As New frmJvSelect

        'プリンタ選択画面を開きます
        If frmSelPrinter.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            frmSelPrinter.Dispose()
            Return False
        End If

        sSelectPrinter = frmSelPrinter.sSelectPrinter
        bPreviewFlag = frmSelPrinter.bPreviewFlag

        frmSelPrinter.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Returns True only after the report has been printed or the preview dialog has closed with
    ''' OK. A cancelled printer choice, a failed pass or a preview closed any other way returns
    ''' False.
    ''' </summary>
    Public Function PrintReport(ByVal pSelID As String) As Boolean

        PrintReport = False

        '印刷先選択画面表示
        If Not SelectPrinter() Then Exit Function

        ' The first MakeReport call below is the counting pass, and its result is used only to
        ' leave the page total in nMaxPage for the headers of the next pass.
        sSelID = pSelID

        'サンプル印字をビットマップファイルで作成
        If Not MakeReport(sSelID) Then
            Exit Function
        End If

        ' Both branches run a second pass now that nMaxPage is known. In preview mode it builds
        ' the RDF file that frmJvPreview displays. In print mode InitializeReport sees nMaxPage
        ' above 0 and sends the pass to the selected printer.
        If bPreviewFlag Then

            'レポートからビットマップファイル作成
            'レポートからプレビュー画面表示
            If Not MakeReport(sSelID) Then
                Exit Function
            End If

            'プレビューフォームの表示
            Dim frmPrintPreview As New frmJvPreview(sRdfFileName)
            frmPrintPreview.PrinterName = sSelectPrinter

            If frmPrintPreview.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                frmPrintPreview.Dispose()
                Exit Function
            End If
            frmPrintPreview.Dispose()
            PrintReport = True

            Exit Function

        Else
            '印刷する場合
            If Not MakeReport(sSelID) Then
                Exit Function
            End If

            ' nMaxPage now holds the page count of the printed pass, so three pages give 入庫リストを 3枚
            ' 印刷しました。
            Dim msgLog As String = String.Format("入庫リストを {0}枚 印刷しました。", nMaxPage)

            If gbShowMsgBox Then
                'メッセージを表示
                MessageShow(LogDiv.MsgInformation, msgLog, PG_TITLE, MessageBoxButtons.OK, Nothing, pSelID)
            Else
                ' With dialogs off, the selected IDs are added to the log text on a new line.
                writeLog(LogDiv.PrintProc, msgLog & vbCrLf & pSelID, PG_TITLE, Nothing)
            End If

            Return True

        End If

    End Function

    ''' <summary>
    ''' RDF(帳票出力データ)ファイル作成
    ''' </summary>
    ''' <param name="sSelID">出力条件</param>
    ''' <returns>処理結果</returns>
    Private Function MakeReport(ByVal sSelID As String) As Boolean

        ' Built from the shared sqlPreference. The Finally block disconnects it on every exit
        ' path, including the early Returns inside the Try.
        Dim sqlAcc As New clsSqlDbIf(sqlPreference, False)   'DBアクセスクラス
        Dim sSql As String = ""

        Dim dtData As DataTable

        Dim sPrevPrintKey As String
        Dim sBasePrintKey As String

        Try

            'DB接続
            sqlAcc.Connect()

            dtData = New DataTable

            ' Each comma-separated ID is trimmed and passed through sqlStrEsc, then the items are
            ' joined again with commas for the IN list. For example, " 12, 15" gives two items, 12
            ' and 15.
            Dim sIdItems() As String = sSelID.Split(","c)
            For i As Integer = 0 To sIdItems.Length - 1
                sIdItems(i) = sqlAcc.sqlStrEsc(sIdItems(i).Trim())
            Next
            Dim sIdList As String = String.Join(",", sIdItems)

            ' The inner joins drop arrival rows whose item_cd or serve_id has no match. The ORDER
            ' BY keeps rows with the same plan_date and order_div next to each other, and the
            ' page-break key below depends on that.
            sSql = "SELECT  t_arrival.*," & vbCrLf &
                   "                            m_item.item_name, m_item.box_qty, m_item.big_qty, m_item.cpt_qty, m_serve.serve_name" & vbCrLf &
                   "                    FROM t_arrival" & vbCrLf &
                   "                        INNER JOIN" & vbCrLf &
                   "                            m_item ON t_arrival.item_cd = m_item.item_cd" & vbCrLf &
                   "                        INNER JOIN" & vbCrLf &
                   "                            m_serve ON t_arrival.serve_id = m_serve.serve_id" & vbCrLf &
                   "                        WHERE t_arrival.row_id IN ( " & sIdList & " )" & vbCrLf &
                   "                    ORDER BY plan_date, order_div, table_no, line_no, order_no"

            'データテーブル取得
            If sqlAcc.GetDataAll(dtData, sSql) = 0 Then
                '対象なし
                Dim msgLog As String = String.Format("row_id:{0}" & vbCrLf &
                                                     "入庫リストが存在しませんでした。", sSelID)

                ' An empty result ends the pass before any report object is created, so no file or
                ' print job is started.
                If gbShowMsgBox Then
                    'メッセージを表示
                    MessageShow(LogDiv.MsgInformation, msgLog, PG_TITLE, MessageBoxButtons.OK, Nothing, "")
                Else
                    writeLog(LogDiv.PrintProc, msgLog, PG_TITLE, Nothing)
                End If

                Return False
            End If

            'レポート定義体を初期化
            If Not InitializeReport(bPreviewFlag) Then
                Return False
            End If

            ' The page count and the Integer.MaxValue marker are reset for each pass. Because
            ' sBasePrintKey starts empty, the first row always starts a header, and no footer is
            ' drawn before it.
            nPage = 0
            nLineNo = Integer.MaxValue

            sPrevPrintKey = ""
            sBasePrintKey = ""

            'データを設定
            For recCnt As Integer = 0 To dtData.Rows.Count - 1

                '改ページのブレークキーを設定
                Dim nOrderDiv As Integer = CInt(dtData.Rows(recCnt)("order_div"))

                ' CDate and CInt throw on a null plan_date or order_div, which ends the pass
                ' through the Catch.
                Dim dtPlanDate As Date = CDate(dtData.Rows(recCnt)("plan_date"))

                ' The key is the date's string form followed by the order_div digits, so a change
                ' in either starts a new page. A page also breaks when top + detail + footer
                ' exceeds nHeightPageMax. With top 1800, detail 60, footer 200 and max 2000, the
                ' sum is 2060, so the page breaks.
                Dim sPrintKey As String = dtPlanDate & nOrderDiv

                '改ページ（ブレークキーが変わるか、明細とフッターがページに収まらない場合）
                If sBasePrintKey <> sPrintKey OrElse nHeightCurrentTop + nHeightDetail + nHeightFooter > nHeightPageMax Then

                    '2件目以降はフッター処理を行う
                    If nLineNo <> Integer.MaxValue Then
                        DrawReportFooter()
                    End If

                    'ヘッダー処理を行う
                    nLineNo = 1
                    ' The header receives the date and order_div of the row that caused the break,
                    ' so each page title matches its rows.
                    DrawReportHeader(dtPlanDate, nOrderDiv)

                End If

                Dim sCheckKey As String = ""

                'ロケーション
                Dim sLocation As String = ""

                If sCheckKey <> sPrevPrintKey Then
                    'ロケーション表示
                    sLocation = sCheckKey
                    nRet = jvrvbnetdll.jvSetSection(CInt(pID), "row_line")
                    nRet = jvrvbnetdll.jvDrawSection(CInt(pID), 1)
                End If

                sPrevPrintKey = sCheckKey
                ' Keeps this row's key so that the next row's comparison detects a new date or
                ' order_div.
                sBasePrintKey = sPrintKey

                '行調整の為、セクションを切り替える
                If nLineNo Mod 2 = 0 Then
                    ' nLineNo restarts at 1 on each page, so odd rows, including the first on each
                    ' page, use row and even rows use row_even. The fit check always uses the
                    ' height of row.
                    nRet = jvrvbnetdll.jvSetSection(CInt(pID), "row_even")
                Else
                    nRet = jvrvbnetdll.jvSetSection(CInt(pID), "row")
                End If

                'ロケーション
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "Location", sLocation)

                'テーブル番号
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "TableNo", CStr(dtData.Rows(recCnt)("table_no") & ""))

                '行番号
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "LineNo", CStr(dtData.Rows(recCnt)("line_no") & ""))

                '伝票No
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "OrderNo", CStr(dtData.Rows(recCnt)("order_no") & ""))

                '商品コード
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "ItemCD", CStr(dtData.Rows(recCnt)("item_cd") & ""))

                '商品名
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "ItemName", CStr(dtData.Rows(recCnt)("item_name") & ""))

                ' Each value goes through ToString before CInt, so a null column becomes an empty
                ' string that CInt rejects, and the pass ends in the Catch.
                Dim Qty As Integer = CInt(dtData.Rows(recCnt)("order_qty").ToString())
                Dim BoxQty As Integer = CInt(dtData.Rows(recCnt)("box_qty").ToString())
                Dim BigQty As Integer = CInt(dtData.Rows(recCnt)("big_qty").ToString())
                Dim CptQty As Integer = CInt(dtData.Rows(recCnt)("cpt_qty").ToString())
                '入数から数量を算出 
                Dim Boxs As Integer = 0
                ' The four counters start at zero and are passed to CalcPack together with the
                ' order quantity and the box, big and container sizes.
                Dim Bigs As Integer = 0
                Dim Cpts As Integer = 0
                Dim Baras As Integer = 0

                'ロケーションアドレスを取得
                Dim RackAddr As String = sqlAcc.DLookup("rack_addr", "m_rack_addr", "place_cd=" & sqlAcc.sqlStrEsc(CStr(dtData.Rows(recCnt)("place_cd") & "")) & " AND item_cd=" & sqlAcc.sqlStrEsc(CStr(dtData.Rows(recCnt)("item_cd") & "")))

                ' The #,# format applied to these counts below prints 1234 as 1,234 and leaves a
                ' zero count blank. RackAddr comes from m_rack_addr for this row's place_cd and
                ' item_cd.
                Call CalcPack(Qty, BoxQty, BigQty, CptQty, Boxs, Bigs, Cpts, Baras)

                '数量
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "Qty", CStr(Qty))
                '入数
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "Contain", BoxQty.ToString("#,#"))
                'ボックス
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "box", Boxs.ToString("#,#"))
                '大
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "big", Bigs.ToString("#,#"))
                'コンテナー
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "cpt", Cpts.ToString("#,#"))
                'バラ
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "Bara", Baras.ToString("#,#"))

                '入庫予定日
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "DlvDate", Format(dtData.Rows(recCnt)("plan_date"), "yy/MM/dd") & "")

                'ロケーション
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "RackAddr", RackAddr)

                '納品先
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "ServeName", CStr(dtData.Rows(recCnt)("serve_name") & ""))

                '摘要
                nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "Memo", CStr(dtData.Rows(recCnt)("memo") & ""))

                ' Commits all fields set above to the current page as one detail line.
                nRet = jvrvbnetdll.jvDrawSection(CInt(pID), 1)

                nLineNo += 1

                '現在の高さを取得
                nHeightCurrentTop = jvrvbnetdll.jvGetLong(CInt(pID), JV_CURRENT_TOP)

            Next

            ' After the last row, nPage equals the number of headers drawn, which the next pass
            ' prints as the total.
            nMaxPage = nPage

            'フッター処理を行う
            DrawReportFooter()

            'レポート定義体をファイナライズ
            If Not FinalizeReport() Then
                Return False
            End If

        Catch Exce As Exception
            Dim msgLog As String = String.Format("入庫リスト作成中にエラーが発生しました。MSG:{0} LASTERR:{1} SQL:{2}", Exce.Message, sqlAcc.LastErrorMessage, sSql)

            If gbShowMsgBox Then
                'メッセージを表示
                MessageShow(LogDiv.MsgError, msgLog, PG_TITLE, MessageBoxButtons.OK, Nothing, "")
            Else
                writeLog(LogDiv.PrintProc, msgLog, PG_TITLE, Nothing)
            End If
            ' A report object left open by the failure is closed.
            If pID > 0 Then nRet = jvrvbnetdll.jvClose(CInt(pID)) : pID = 0
            Return False
        Finally
            'DB切断
            sqlAcc.Disconnect()
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Starts a page for a new break key. It ends the current page first when the header no longer
    ''' fits below the current top. It then builds the title, increments nPage and draws page_header
    ''' with the print time and the page/total text, so page 2 of 5 shows "  2/  5".
    ''' </summary>
    Private Sub DrawReportHeader(ByVal dtPlanDate As DateTime, ByVal nOrderDiv As Integer)

        '現在の高さを取得
        nHeightCurrentTop = jvrvbnetdll.jvGetLong(CInt(pID), JV_CURRENT_TOP)

        If nHeightCurrentTop + nHeightHeader > nHeightPageMax Then
            nRet = jvrvbnetdll.jvEndPage(CInt(pID))
            nHeightCurrentTop = jvrvbnetdll.jvGetLong(CInt(pID), JV_CURRENT_TOP)
        End If

        ' FROM_SUPPLIER and FROM_COMPANY titles add ioDivArrval with a domestic supplier or
        ' in-house suffix. Any other order_div gets the replenishment title. The plan date is
        ' shown as month/day.
        Select Case nOrderDiv
            Case ArrivalDiv.FROM_SUPPLIER
                sReportName = String.Format("【{0}分】　{1}リスト （国内仕入先）", Format(dtPlanDate, "MM/dd"), ioDivArrval)
            Case ArrivalDiv.FROM_COMPANY
                sReportName = String.Format("【{0}分】　{1}リスト （国内社内）", Format(dtPlanDate, "MM/dd"), ioDivArrval)
            Case Else
                sReportName = String.Format("【{0}分】　補充入庫リスト", Format(dtPlanDate, "MM/dd"))
        End Select

        '頭書
        nPage += 1
        nRet = jvrvbnetdll.jvSetSection(CInt(pID), "page_header")

        '印刷日時
        nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "PrintDate", sPrintDTTM)

        'ページ
        nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "ThisPage", nPage.ToString.PadLeft(3) & "/" & nMaxPage.ToString.PadLeft(3))

        'タイトル
        nRet = jvrvbnetdll.jvSetFieldText(CInt(pID), "ReportTitle", sReportName)

        nRet = jvrvbnetdll.jvDrawSection(CInt(pID), 1)

        '現在の高さを取得
        nHeightCurrentTop = jvrvbnetdll.jvGetLong(CInt(pID), JV_CURRENT_TOP)

    End Sub

    ''' <summary>
    ''' Ends the current page and refreshes the current top. No page_footer section is drawn here,
    ''' and its height only reserves space in the fit check.
    ''' </summary>
    Private Sub DrawReportFooter()

        nRet = jvrvbnetdll.jvEndPage(CInt(pID))
        nHeightCurrentTop = jvrvbnetdll.jvGetLong(CInt(pID), JV_CURRENT_TOP)

    End Sub

    ''' <summary>
    ''' レポート定義体(JFM)を初期化します
    ''' </summary>
    ''' <param name="bPreview">プレビューか？(プレビュー画面表示用)</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Private Function InitializeReport(ByVal bPreview As Boolean) As Boolean

        ' Creates the report object, sets the paper, loads the form, measures section heights and
        ' starts the document. Each failure shows a MessageBox, closes any handle and returns
        ' False.
        InitializeReport = False

        '出力先がプレビューであればビットマップデバイスドライバを使用します。
        'プレビュー画面ではビットマップファイルを参照してプレビュー表示を行います。
        If bPreview Then
            'プレビュー用レポートファイル生成
            pID = jvrvbnetdll.jvCreate(JV_RDF, Nothing, Nothing, Nothing, A4_YOKO_WIDTH, A4_YOKO_HIGHT, sRdfFileName)
        Else
            ' In print mode the counting pass, with nMaxPage still 0, writes to the RDF file, and
            ' only the second pass goes to the printer.
            If nMaxPage = 0 Then
                'ビットマップファイル作成
                pID = jvrvbnetdll.jvCreate(JV_RDF, Nothing, Nothing, Nothing, A4_YOKO_WIDTH, A4_YOKO_HIGHT, sRdfFileName)
            Else
                'レポート印刷
                pID = jvrvbnetdll.jvCreate(JV_PRINTER, Nothing, Nothing, Nothing, A4_YOKO_WIDTH, A4_YOKO_HIGHT, "")
            End If
        End If
        '用紙指定
        nRet = jvrvbnetdll.jvSetDevMode(CInt(pID), 1, sSelectPrinter, String.Format("{0},{1},", JV_ORIENT_LANDSCAPE, JV_SIZE_A4))
        If nRet <> 0 Then
            Select Case nRet
                Case JV_ERR_PRINTERNAME
                    MessageBox.Show("[" & nRet & "]:プリンタドライバ名が正しくありません。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case JV_ERR_PARAMETER
                    MessageBox.Show("[" & nRet & "]:プリンタドライバのパラメータ設定が正しくありません。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case Else
                    MessageBox.Show("[" & nRet & "]:プリンタドライバ設定でエラーが発生しました。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            If pID <> 0 Then nRet = jvrvbnetdll.jvClose(CInt(pID))
            Exit Function
        End If
        ' A jvCreate result of zero or below is treated as a failed creation.
        If pID <= 0 Then
            MessageBox.Show("jvCreate Error " & CStr(pID), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        '文字列モード（文字コードEUC20->SJIS）
        nRet = jvrvbnetdll.jvSetLong(CInt(pID), 9, 1)
        'レポート定義体の登録
        nRet = jvrvbnetdll.jvSetForm(CInt(pID), sJfmFileName, 1, "", 100, PRINT_MARGIN_X, PRINT_MARGIN_Y)
        If nRet <> 0 Then
            MessageBox.Show("フォームファイルのオープンに失敗しました。" & vbCrLf & sJfmFileName, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If pID <> 0 Then nRet = jvrvbnetdll.jvClose(CInt(pID))
            Exit Function
        End If

        'Headerサイズのチェック
        'Page-Maxサイズの取得
        nHeightPageMax = jvrvbnetdll.jvGetLong(CInt(pID), JV_DRAW_HEIGHT)

        'ヘッダー継続判断サイズの取得
        nRet = jvrvbnetdll.jvSetSection(CInt(pID), "page_header")
        ' JV_SECTION_HEIGHT returns the height of the section just selected, so each read must
        ' follow its jvSetSection. The page_header, row and page_footer heights go to
        ' nHeightHeader, nHeightDetail and nHeightFooter.
        nHeightHeader = jvrvbnetdll.jvGetLong(CInt(pID), JV_SECTION_HEIGHT)

        '明細行継続判断サイズの取得
        nRet = jvrvbnetdll.jvSetSection(CInt(pID), "row")
        nHeightDetail = jvrvbnetdll.jvGetLong(CInt(pID), JV_SECTION_HEIGHT)

        'フッター継続判断サイズの取得
        nRet = jvrvbnetdll.jvSetSection(CInt(pID), "page_footer")
        nHeightFooter = jvrvbnetdll.jvGetLong(CInt(pID), JV_SECTION_HEIGHT)

        '印刷開始メッセージ-制御コマンド発行(ドキュメント名指定)
        nRet = jvrvbnetdll.jvStartDoc(CInt(pID), sPrintDocumentName, "")
        If nRet <> 0 Then
            MessageBox.Show("印刷の開始を行えませんでした。" & vbCrLf & Err.ToString(), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If pID <> 0 Then nRet = jvrvbnetdll.jvClose(CInt(pID))
            Exit Function
        End If

        InitializeReport = True

    End Function


    ''' <summary>
    ''' レポート定義体(JFM)をファイナライズします
    ''' </summary>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Private Function FinalizeReport() As Boolean

        ' Ends the document, then closes the handle. pID returns to zero on success and after a
        ' failed jvEndDoc, but stays set when jvClose fails.
        FinalizeReport = False

        ' When jvEndDoc fails, the report object is still closed.
        nRet = jvrvbnetdll.jvEndDoc(CInt(pID))
        If nRet <> 0 Then
            MessageBox.Show("jvEndDoc Error " & CStr(nRet), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            jvrvbnetdll.jvClose(CInt(pID))
            pID = 0
            FinalizeReport = False

            Exit Function
        End If

        nRet = jvrvbnetdll.jvClose(CInt(pID))
        If nRet <> 0 Then
            MessageBox.Show("jvClose Error " & CStr(nRet), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            FinalizeReport = False

            Exit Function
        End If
        pID = 0
        FinalizeReport = True

    End Function

End Class
