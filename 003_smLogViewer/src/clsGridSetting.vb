' Saves and restores a form's position and size, and the column widths of up to three
' DataGridViews, as key=value lines in a settings file beside the executable. PutFormSize joins
' Top, Left, Width, Height and each grid's widths into comma-separated strings and stores them
' under keys built from the form name, or from sGridName when one is given. GetFormSize reads the
' same keys back and applies them after range checks. GetSize and PutSize do the file lookup and
' rewrite, and the constructor fixes the path. Exceptions are swallowed, so a bad entry leaves the
' controls unchanged.
Imports System.IO
Imports System.Windows.Forms
Public Class clsGridSetting
    '変数宣言
    Private FormSizeFile As String = ""                         'サイズファイル名
    ''' <summary>
    ''' Appended to the executable's base name when the constructor is given no file name.
    ''' </summary>
    Private SizeFileExtension As String = ".fsd"                'サイズファイル拡張子

    ''' <summary>
    ''' サイズファイルの設定
    ''' </summary>
    ''' <param name="FormSettingFileName"></param>
    ''' <remarks></remarks>
    Sub New(Optional ByVal FormSettingFileName As String = "")

        ' Both branches place the file in the entry executable's folder. With no name, App.exe
        ' gives App.fsd; a given name such as grid.fsd is joined to that folder.
        If FormSettingFileName = "" Then
            Dim sExecFileName As String = System.Reflection.Assembly.GetEntryAssembly.Location
            FormSizeFile = Path.Combine(Path.GetDirectoryName(sExecFileName), Path.GetFileNameWithoutExtension(sExecFileName) & Me.SizeFileExtension)
        Else
            Dim sExecFileName As String = System.Reflection.Assembly.GetEntryAssembly.Location
            FormSizeFile = Path.Combine(Path.GetDirectoryName(sExecFileName), FormSettingFileName)
        End If

    End Sub

    ''' <summary>
    ''' フォームサイズ・位置設定取得処理
    ''' </summary>
    ''' <param name="frmThis">Form</param>
    ''' <param name="dgvThis"></param>
    ''' <param name="sGridName">グリッドNo</param>
    ''' <param name="dgvThis3">3個目のグリッド </param>
    ''' <remarks></remarks>
    Public Sub GetFormSize(ByRef frmThis As Form, ByRef dgvThis As DataGridView, Optional ByVal sGridName As String = "", Optional ByRef dgvThis2 As DataGridView = Nothing, Optional ByRef dgvThis3 As DataGridView = Nothing)
        Dim sStr As String
        Dim vArr() As String

        Dim frmSize As Rectangle = Screen.PrimaryScreen.Bounds      'タスクバー含まずのサイズを取得する

        ' Any exception ends the restore silently and leaves whatever was already applied in
        ' place.
        Try
            '該当フォームのデータ読込
            If sGridName <> "" Then
                '設定内容取得
                sStr = GetSize("GridSize_" & sGridName)
                If sStr <> "" Then
                    '読込データチェック
                    vArr = Split(sStr, ",", -1, CompareMethod.Text)
                    ' With a grid name, only that grid's widths are restored. An entry with more
                    ' widths than columns is ignored entirely, while fewer widths set just the
                    ' leading columns. Val turns a non-numeric field into 0.
                    If vArr.Length <= 0 Or vArr.Length > dgvThis.ColumnCount Then Exit Sub
                    'Grid設定
                    For i As Integer = 0 To vArr.Length - 1
                        dgvThis.Columns(i).Width = Val(vArr(i))
                    Next i
                Else
                    Exit Sub
                End If
            Else
                '設定内容取得
                sStr = GetSize("FormSize_" & frmThis.Name)
                If sStr <> "" Then
                    '読込データチェック
                    vArr = Split(sStr, ",", -1, CompareMethod.Text)
                    ' An entry must hold exactly Top, Left, Width and Height, the order
                    ' PutFormSize writes them in.
                    If vArr.Length <> 4 Then Exit Sub
                    'フォームサイズチェック(チェックしないと画面が移動できなくなることがある。)
                    If Val(vArr(0)) >= frmSize.Height * 0.9 Or Val(vArr(0)) < -(frmThis.Height * 0.9) Then Exit Sub
                    If Val(vArr(1)) >= frmSize.Width * 0.9 Or Val(vArr(1)) < -(frmThis.Width * 0.9) Then Exit Sub
                    'フォームの移動
                    frmThis.Top = Val(vArr(0))
                    frmThis.Left = Val(vArr(1))
                    frmThis.Width = Val(vArr(2))
                    frmThis.Height = Val(vArr(3))
                Else
                    Exit Sub
                End If
                'フォームに表示されているグリッドが無い
                If dgvThis Is Nothing Then Exit Sub
                '設定内容取得
                sStr = GetSize("GridSize_" & frmThis.Name)
                If sStr <> "" Then
                    vArr = Split(sStr, ",", -1, CompareMethod.Text)
                    'Grid設定
                    For i As Integer = 0 To vArr.Length - 1
                        ' The first grid tolerates extra widths by stopping at its last column,
                        ' whereas the later grids reject such an entry as a whole.
                        If (i + 1) > dgvThis.ColumnCount Then Exit Sub
                        dgvThis.Columns(i).Width = Val(vArr(i))
                    Next i
                Else
                    Exit Sub
                End If
                '2つ目のグリッドが無い
                If dgvThis2 Is Nothing Then Exit Sub
                '設定内容取得
                sStr = GetSize("Grid2Size_" & frmThis.Name)
                ' Each later grid is restored only if every earlier grid had a saved entry.
                ' PutFormSize likewise stops saving at the first grid with no columns.
                If sStr <> "" Then
                    vArr = Split(sStr, ",", -1, CompareMethod.Text)
                    '読込データチェック
                    If vArr.Length <= 0 Or vArr.Length > dgvThis2.ColumnCount Then Exit Sub
                    'Grid設定
                    For i As Integer = 0 To vArr.Length - 1
                        dgvThis2.Columns(i).Width = Val(vArr(i))
                    Next i
                Else
                    Exit Sub
                End If
                '3つ目のグリッドが無い
                If dgvThis3 Is Nothing Then Exit Sub
                '設定内容取得
                sStr = GetSize("Grid3Size_" & frmThis.Name)
                If sStr <> "" Then
                    vArr = Split(sStr, ",", -1, CompareMethod.Text)
                    '読込データチェック
                    If vArr.Length <= 0 Or vArr.Length > dgvThis3.ColumnCount Then Exit Sub
                    'Grid設定
                    For i As Integer = 0 To vArr.Length - 1
                        dgvThis3.Columns(i).Width = Val(vArr(i))
                    Next i
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' フォームサイズ・位置設定更新処理
    ''' </summary>
    ''' <param name="frmThis">Form</param>
    ''' <param name="dgvThis"></param>
    ''' <param name="sGridName">グリッドの名前</param>
    ''' <param name="dgvThis3">3個目のgrid</param>
    ''' <remarks></remarks>
    Public Sub PutFormSize(ByRef frmThis As Form, ByRef dgvThis As DataGridView, Optional ByVal sGridName As String = "", Optional ByRef dgvThis2 As DataGridView = Nothing, Optional ByRef dgvThis3 As DataGridView = Nothing)
        Dim sStr As String = ""
        Try
            '該当フォームのデータ書き込み
            If sGridName <> "" Then
                '検索結果グリッドビュー用
                '設定値作成
                If dgvThis.ColumnCount > 0 Then
                    sStr = ""
                    For i As Integer = 0 To dgvThis.ColumnCount - 1
                        ' Widths are joined with commas and no trailing comma: columns 100, 80 and
                        ' 120 wide give 100,80,120.
                        sStr = sStr & dgvThis.Columns(i).Width & IIf(dgvThis.ColumnCount - 1 = i, "", ",")
                    Next i
                End If
                '設定内容読込
                If sStr <> "" Then PutSize("GridSize_" & sGridName, sStr)
            Else

                '各フォーム用
                '設定値作成
                sStr = frmThis.Top & "," & frmThis.Left & "," & frmThis.Width & "," & frmThis.Height
                If sStr = "" Then
                    Exit Sub
                Else
                    '設定内容読込
                    PutSize("FormSize_" & frmThis.Name, sStr)
                End If
                'フォームにグリッドが無い
                If dgvThis Is Nothing Then Exit Sub
                '設定値作成
                sStr = ""
                ' A grid with no columns yields an empty string, so nothing is stored for it; for
                ' the first two grids, the grids after it are not saved either.
                If dgvThis.ColumnCount > 0 Then
                    For i As Integer = 0 To dgvThis.ColumnCount - 1
                        sStr = sStr & dgvThis.Columns(i).Width & IIf(dgvThis.ColumnCount - 1 = i, "", ",")
                    Next i
                End If
                '設定内容読込
                If sStr <> "" Then
                    ' Each PutSize call rewrites the whole file, so saving a form with three grids
                    ' rewrites it four times.
                    PutSize("GridSize_" & frmThis.Name, sStr)
                Else
                    Exit Sub
                End If
                '2つ目のグリッドが無い
                If dgvThis2 Is Nothing Then Exit Sub
                '設定値作成
                sStr = ""
                If dgvThis2.ColumnCount > 0 Then
                    For i As Integer = 0 To dgvThis2.ColumnCount - 1
                        sStr = sStr & dgvThis2.Columns(i).Width & IIf(dgvThis2.ColumnCount - 1 = i, "", ",")
                    Next i
                End If
                '設定内容読込
                If sStr <> "" Then
                    PutSize("Grid2Size_" & frmThis.Name, sStr)
                Else
                    Exit Sub
                End If
                '3つ目のグリッドが無い
                If dgvThis3 Is Nothing Then Exit Sub
                '設定値作成
                sStr = ""
                If dgvThis3.ColumnCount > 0 Then
                    For i As Integer = 0 To dgvThis3.ColumnCount - 1
                        sStr = sStr & dgvThis3.Columns(i).Width & IIf(dgvThis3.ColumnCount - 1 = i, "", ",")
                    Next i
                End If
                '設定内容読込
                If sStr <> "" Then PutSize("Grid3Size_" & frmThis.Name, sStr)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' サイズファイルからデータを取り出す
    ''' </summary>
    ''' <param name="sParameter">パラメータ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSize(ByVal sParameter As String) As String
        ' Returns the text after "key=" on the first line starting with "key=", ignoring case.
        ' Returns "" when the file is missing, no line matches or reading fails.
        Dim sStr As String = ""
        Dim sWk As String = ""
        Try
            'サイズファイルが存在しないとき
            If Not File.Exists(FormSizeFile) Then Return (sStr)
            '読込
            Using sr As New StreamReader(FormSizeFile)
                While sr.Peek() > -1
                    sWk = sr.ReadLine()
                    ' Matching on the key plus "=" keeps a GridSize_Form1 lookup from matching a
                    ' GridSize_Form10 line.
                    If sWk.StartsWith(sParameter & "=", StringComparison.CurrentCultureIgnoreCase) Then
                        sStr = sWk.Replace(sParameter & "=", "")
                        Exit While
                    End If
                End While
            End Using
        Catch ex As Exception
            Return ("")
        End Try
        Return (sStr)
    End Function

    ''' <summary>
    ''' サイズファイルからデータを書き込む
    ''' </summary>
    ''' <param name="sParameter">パラメータ</param>
    ''' <param name="sSizeValue">サイズデータ</param>
    ''' <returns>リターンコード（エラーコード作成）</returns>
    ''' <remarks></remarks>
    Private Function PutSize(ByVal sParameter As String, ByVal sSizeValue As String) As String
        ' Rewrites the file through a temporary copy: lines starting with "key=" are dropped and
        ' the new entry goes last, so each key keeps one line.
        Dim sStr As String = ""
        ' sStr is never changed, so the function returns an empty string on every path, success or
        ' failure, and callers here ignore the result.
        Dim sWk As String = ""
        Try
            'サイズファイルが存在しないとき
            If Not File.Exists(FormSizeFile) Then
                '新規作成
                File.Create(Me.FormSizeFile).Close()
                Using sw As New StreamWriter(FormSizeFile)
                    sw.WriteLine(sParameter & "=" & sSizeValue)
                End Using
                ' Exit Try skips the temporary-file rewrite, which is only needed when existing
                ' lines must be kept.
                Exit Try
            End If
            '一時ファイル作成
            Dim tmpFile As String = Path.GetTempFileName
            '読み込み
            Using sr As New StreamReader(FormSizeFile), sw As New StreamWriter(tmpFile)
                '書き込み
                While sr.Peek() > -1
                    sWk = sr.ReadLine()
                    ' This is the same case-insensitive key-plus-"=" test GetSize uses, so the
                    ' line GetSize would find is always among those dropped.
                    If Not sWk.StartsWith(sParameter & "=", StringComparison.CurrentCultureIgnoreCase) Then sw.WriteLine(sWk)
                End While
                sw.WriteLine(sParameter & "=" & sSizeValue)
            End Using
            ' Copying with overwrite set to True replaces the existing file, and the temporary
            ' copy is then removed.
            File.Copy(tmpFile, FormSizeFile, True)
            File.Delete(tmpFile)

        Catch ex As Exception
            Return ("")
        End Try
        Return (sStr)

    End Function
End Class
