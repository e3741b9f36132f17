' Builds SQL literal and condition fragments from raw user text by pasting values directly into
' statement strings. Each function first checks for Nothing or empty input and returns a fixed
' fallback for it, such as "null ", " IS NULL ", " ( NULL ) " or an empty string. Otherwise it
' doubles single quotes and sometimes widens characters or bracket-escapes LIKE wildcards. Most
' results end in a space so that callers can concatenate them directly. The MatchPattern enum
' selects where "%" goes in the three LIKE builders. MakeSqlNumber reuses sqlNumEsc for its value.
Option Explicit On

Imports System.Text.RegularExpressions

Module SqlEscape
    ''' <summary>
    ''' bit型に変換
    ''' </summary>
    ''' <param name="val">bit型として使用する値</param>
    ''' <remarks>空白ならNull 数値なら0 非ゼロは1</remarks>
    Public Function sqlBitEsc(ByRef val As String) As String

        ' If(val, "") turns Nothing into "" so that Nothing and empty text both give "null ".
        ' Numeric text maps by value: "-2" gives "1 " and "0.0" gives "0 ". Other text gives "1 "
        ' or "0 " only for exact "True" or "False".
        If If(val, "") = "" Then
            Return "null "
        ElseIf IsNumeric(val) Then
            If CDbl(val) = 0 Then
                Return "0 "
            Else
                Return "1 "
            End If
        Else
            Select Case val
                Case "True"
                    Return "1 "
                Case "False"
                    Return "0 "
                Case Else
                    Return "null "
            End Select
        End If

    End Function

    ''' <summary>
    ''' bit型に変換
    ''' </summary>
    ''' <param name="val">bit型として使用する値</param>
    ''' <remarks>
    ''' Trueなら1 Falseなら0
    ''' 配列に代入できるエスケープ関数
    ''' </remarks>
    Public Function sqlBitEsc(ByRef val As String, ByVal NullValue As Boolean) As String

        ' NullValue picks the bit used for empty and unrecognised text, so this overload never
        ' yields null. With NullValue True, "" gives "1 ".
        If If(val, "") = "" Then
            If NullValue Then Return "1 "
            Return "0 "
        Else
            Select Case val
                Case "True"
                    Return "1 "
                Case "False"
                    Return "0 "
                Case Else
                    If NullValue Then Return "1 "
                    Return "0 "
            End Select
        End If

    End Function

    ''' <summary>
    ''' SQLの検索条件用にエスケープする
    ''' </summary>
    ''' <param name="val">検索条件用文字列</param>
    ''' <param name="bAnd">複数条件の文字列をand検索にする場合はTrueを指定</param>
    ''' <returns>エスケープした文字列</returns>
    Public Function sqlConEsc(ByVal val As String, Optional ByVal bAnd As Boolean = False) As String

        ' The pattern matches a whitespace character repeated two or more times in a row, so a run
        ' of identical spaces collapses to one; mixed runs such as a tab followed by a space are
        ' left alone.
        Dim myRegex As Regex = New Regex("(\s)\1{1,}")

        Select Case If(val, "")
            Case ""
                Return ""
            Case Else
                ' The order of these steps matters. Full-width spaces become half-width so that
                ' trimming and collapsing see them. After StrConv widens the text, each remaining
                ' single space is full-width again and is replaced by the keyword. For example,
                ' "abc  def" becomes "'ａｂｃ or ｄｅｆ' ".
                val = Replace(val, "　", " ")
                val = Trim(val)
                val = myRegex.Replace(val, " ")
                val = Replace(val, """", "")
                val = Replace(val, "'", "''")
                ' Commas are turned into "*" before widening, so they end up as full-width
                ' asterisks in the condition text.
                val = Replace(val, ",", "*")
                val = StrConv(val, vbWide)

                If bAnd Then
                    Return "'" & Replace(val, "　", " and ") & "' "
                Else
                    Return "'" & Replace(val, "　", " or ") & "' "
                End If
        End Select

    End Function

    ''' <summary>
    ''' SQLのIN効用にエスケープする
    ''' </summary>
    ''' <param name="val">IN用書式の文字列 例:AAA1 AAA2 AAA3</param>
    ''' <returns>エスケープした文字列</returns>
    ''' <remarks>,で連結</remarks>
    Public Function sqlInEsc(ByVal val As String) As String

        ' The same whitespace normalisation as sqlConEsc is applied, so that splitting on a single
        ' space gives one item per word.
        Dim myRegex As Regex = New Regex("(\s)\1{1,}")

        Select Case If(val, "")
            Case ""
                Return " ( NULL ) "
            Case Else
                val = Replace(val, "　", " ")
                val = Trim(val)
                val = myRegex.Replace(val, " ")
                val = Replace(val, "'", "''")

                ' Split always returns at least one element here, because val is non-empty after
                ' trimming. For example, "A1  A2" yields " ( 'A1','A2' ) ".
                Dim TmpArray As String() = Split(val, " ")
                val = ""
                If TmpArray.Length > 0 Then
                    For i As Integer = 0 To TmpArray.Length - 1
                        If val <> "" Then
                            val = val & ","
                        End If
                        val = val & "'" & TmpArray(i) & "'"
                    Next
                End If
                Return " ( " & val & " ) "
        End Select

    End Function

    ''' <summary>
    ''' SQLの日付範囲検索用にエスケープする
    ''' </summary>
    ''' <param name="sDateField">検索したい日付フィールド</param>
    ''' <param name="sBgnDate">開始日付</param>
    ''' <param name="sEndDate">終了日付</param>
    ''' <returns>エスケープした文字列</returns>
    Public Function MakeSqlDateRange(
                           ByVal sDateField As String,
                           ByVal sBgnDate As String,
                           ByVal sEndDate As String,
                           Optional ByVal sConjunction As String = ""
                           ) As String

        Dim bgn As Date
        Dim bIsDate As Boolean

        ' If only one bound is a valid date, the missing side falls back to the fixed literal in
        ' the code. If neither bound is valid, the function returns "" and adds no condition.
        If IsDate(sBgnDate) Then
            bgn = CDate(sBgnDate)
            bIsDate = True
        ElseIf IsDate(sEndDate) Then
            bgn = CDate("1900/01/01")
            bIsDate = True
        End If

        If bIsDate = False Then Return ""

        Dim endd As Date
        ' The flag is reset so that the end-date check is independent of the begin-date result.
        bIsDate = False
        If IsDate(sEndDate) Then
            endd = CDate(sEndDate)
            bIsDate = True
        ElseIf IsDate(sBgnDate) Then
            endd = CDate("2078/12/31")
            bIsDate = True
        End If

        If bIsDate = False Then Return ""

        ' The upper bound is end date plus one day with "<", so rows at any time on the end date
        ' are included.
        Return " " & sConjunction & " ( '" & _
               bgn.ToString("yyyy/MM/dd") & "'<=" & sDateField & _
               " AND " & _
               sDateField & "<'" & endd.AddDays(1).ToString("yyyy/MM/dd") & "' )" & " "

    End Function

    ''' <summary>
    ''' The values choose where the LIKE wildcard goes in MakeSqlString, sqlLikeEsc and
    ''' sqlMultiLikeEsc.
    ''' </summary>
    Public Enum MatchPattern
        FullMatch = 0
        ForwardMatch = 1
        CenterMatch = 2
        BackwardMatch = 3
    End Enum

    Public Function MakeSqlString(
                            ByVal sStrField As String,
                            ByVal sStrValue As String,
                            Optional ByVal mode As MatchPattern = MatchPattern.ForwardMatch,
                            Optional ByVal sConjunction As String = ""
                            )
        Dim val = Trim(sStrValue)
        ' Emptiness is tested on a trimmed copy, but the untrimmed sStrValue is what goes into the
        ' SQL.
        If val = "" Then Return ""

        sStrValue = sStrValue.Replace("'", "''")

        If mode = MatchPattern.FullMatch Then
            Return String.Format(" {2} {0} = '{1}' ", sStrField, sStrValue, sConjunction)
        Else
            ' "[" is escaped first, because the later replacements insert "[" themselves and would
            ' otherwise be escaped again. For example, "50%_x" becomes "50[%][_]x".
            sStrValue = sStrValue.Replace("[", "[[]")
            sStrValue = sStrValue.Replace("%", "[%]")
            sStrValue = sStrValue.Replace("_", "[_]")
            sStrValue = sStrValue.Replace("^", "[^]")
            Select Case mode
                Case MatchPattern.ForwardMatch
                    Return String.Format(" {2} {0} LIKE '{1}%' ", sStrField, sStrValue, sConjunction)
                Case MatchPattern.CenterMatch
                    Return String.Format(" {2} {0} LIKE '%{1}%' ", sStrField, sStrValue, sConjunction)
                Case MatchPattern.BackwardMatch
                    Return String.Format(" {2} {0} LIKE '%{1}' ", sStrField, sStrValue, sConjunction)
            End Select
            ' This line is reached only for a mode outside the enum members, which then gets a
            ' LIKE with no wildcard.
            Return String.Format(" {2} {0} LIKE '{1}' ", sStrField, sStrValue, sConjunction)
        End If


    End Function

    Public Function MakeSqlNumber(
                            ByVal nNumField As String,
                            ByVal sNumValue As String,
                            Optional ByVal sSign As String = "=",
                            Optional ByVal sConjunction As String = ""
                            )
        Dim val = Trim(sNumValue)
        If val = "" Then Return ""

        ' A non-numeric value passes through sqlNumEsc as "null ", so the result becomes, for
        ' example, " fld = null ".
        Return String.Format(" {3} {0} {1} {2} ", nNumField, sSign, sqlNumEsc(val), sConjunction)
    End Function

    Public Function sqlStrWideEsc(ByVal val As String) As String

        Select Case If(val, "")
            Case ""
                Return "null "
            Case Else
                ' The whole value is widened to full-width characters and is not quote-doubled
                ' here.
                Return "'" & StrConv(val, vbWide) & "' "
        End Select
    End Function

    Public Function sqlStrEsc(ByVal val As String, ByVal len As Integer) As String

        Select Case If(val, "")
            Case ""
                Return "null "
            Case Else
                ' Truncation happens before quotes are doubled, so len counts the original
                ' characters. With len 3, "ab'c" gives "'ab''' ".
                If val.Length > len Then
                    Return "'" & Replace(val.Substring(0, len), "'", "''") & "' "
                Else
                    Return "'" & Replace(val, "'", "''") & "' "
                End If
        End Select

    End Function

    Public Function sqlStrEsc(ByVal val As String) As String

        Select Case If(val, "")
            Case ""
                Return "null "
            Case Else
                Return "'" & Replace(val, "'", "''") & "' "
        End Select

    End Function

    ''' <summary>
    ''' 文字列返還（nullの代わりに空文字を返す）
    ''' </summary>
    ''' <param name="val">文字</param>
    ''' <returns>文字（''）</returns>
    Public Function sqlStrEsc_NotUseNull(ByVal val As String) As String
        Select Case If(val, "")
            Case ""
                ' Unlike the other string escapes, this empty result carries no trailing space.
                Return "''"
            Case Else
                Return "'" & Replace(val, "'", "''") & "' "
        End Select

    End Function

    ''' <summary>
    ''' 比較する場合
    ''' </summary>
    Public Function sqlStrEsc(ByVal val As String, ByVal CompMark As String) As String

        Select Case If(val, "")
            Case ""
                ' For empty input, CompMark is ignored and a null test is returned instead.
                Return " IS NULL "
            Case Else
                Return CompMark & "'" & Replace(val, "'", "''") & "' "
        End Select

    End Function


    Public Function sqlNumEsc(ByVal val As String) As String
        Select Case If(val, "")
            Case ""
                Return "null "
            Case Else
                If IsNumeric(val) = True Then
                    ' Numeric text is returned as a plain number ("1,000" gives 1000), unquoted and
                    ' without a trailing space.
                    Return CDec(val).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Else
                    Return "null "
                End If
        End Select


    End Function

    Public Function sqlNumEsc(ByVal val As String, ByVal NullValue As Integer) As String

        Select Case If(val, "")
            Case ""
                ' The integer fallback is returned as its digits, so empty or non-numeric text
                ' becomes, for example, "0".
                Return NullValue
            Case Else
                If IsNumeric(val) = True Then
                    Return CDec(val).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Else
                    Return NullValue
                End If
        End Select

    End Function

    ''' <summary>
    ''' 日付ａｎｄ時刻
    ''' </summary>
    Public Function sqlDatEsc(ByVal val As String) As String

        Select Case If(val, "")
            Case ""
                Return "null "
            Case Else
                If IsDate(val) Then
                    ' Any text that IsDate accepts is normalised to one fixed year-first format
                    ' with seconds, quoted.
                    Return "'" & CDate(val).ToString("yyyy/MM/dd HH:mm:ss") & "' "
                Else
                    Return "null "
                End If
        End Select

    End Function

    ''
    '' @Summary Like検索用の値をエスケープする
    ''
    '' @Param {value} 検索値
    ''				{mode} 一致検索パラメータ
    ''						指定しない状態:前方一致
    ''			 			ForwardMatch:前方一致
    ''			 			CenterMatch:中間一致
    ''			 			BackwardMatch:後方一致
    '' @Return 検索結果用SQL文字列
    ''
    Public Function sqlLikeEsc(ByVal value As String, Optional ByVal mode As MatchPattern = MatchPattern.ForwardMatch) As String
        ' Empty text gives a bare NULL instead of a quoted pattern.
        If value.Equals("") Then
            Return "NULL "
        End If

        ' Quote doubling runs before the bracket escapes, and "[" is escaped before the characters
        ' whose escapes add "[", so nothing is escaped twice.
        value = value.Replace("'", "''")
        value = value.Replace("[", "[[]")
        value = value.Replace("%", "[%]")
        value = value.Replace("_", "[_]")
        value = value.Replace("^", "[^]")

        Select Case mode
            Case MatchPattern.FullMatch
                Return " '" & value & "' "
            Case MatchPattern.ForwardMatch
                Return " '" & value & "%' "
            Case MatchPattern.CenterMatch
                Return " '%" & value & "%' "
            Case MatchPattern.BackwardMatch
                Return " '%" & value & "' "
        End Select

        ' This line is reached only for a mode outside the enum members, which falls back to a
        ' forward match.
        Return " '" & value & "%' "
    End Function

    ''
    '' @Summary Like検索で連結可
    ''
    '' @Param {field} 検索フィールド
    ''				{value} 検索値
    ''				{mode} 一致検索パラメータ
    ''						指定しない状態:中間一致
    ''			 			ForwardMatch:前方一致
    ''			 			CenterMatch:中間一致
    ''			 			BackwardMatch:後方一致
    ''			 	{bool} OR or AND
    '' @Return 検索結果用SQL文字列
    ''
    Public Function sqlMultiLikeEsc(ByVal field As String, ByVal value As String, Optional ByVal mode As MatchPattern = MatchPattern.CenterMatch, Optional ByVal bool As String = "OR") As String
        Dim sReturn As String = ""
        If value.Equals("") Then
            Return " ( NULL  ) "
        End If

        Dim val As String = value
        '全角スペースを半角スペースへ（タグによっては使っていた状態のままなのと旧画面や補助Prg用の制御）
        val = val.Replace("　", " ")
        val = Trim(val)
        '文字列内に複数の半角スペースが存在していたらまとめてスペース1つへ
        val = New Regex("(\s)\1{1,}").Replace(val, " ")
        val = val.Replace("'", "''")
        val = val.Replace("[", "[[]")
        val = val.Replace("%", "[%]")
        val = val.Replace("_", "[_]")
        val = val.Replace("^", "[^]")

        ' Each space-separated word gets its own parenthesised LIKE, joined by bool. For example,
        ' "ab cd" with CenterMatch gives " ( ( f LIKE '%ab%' )  OR ( f LIKE '%cd%' )  ) ".
        Dim valArray As String() = Split(val, " ")
        For i As Integer = 0 To valArray.Count - 1
            ' The separator is added only after the first term, so the output never starts with
            ' bool.
            sReturn &= IIf(sReturn = "", "", " " & bool & " ")
            Select Case mode
                Case MatchPattern.FullMatch
                    sReturn &= "( " & field & " LIKE '" & valArray(i) & "' ) "
                Case MatchPattern.ForwardMatch
                    sReturn &= "( " & field & " LIKE '" & valArray(i) & "%' ) "
                Case MatchPattern.CenterMatch
                    sReturn &= "( " & field & " LIKE '%" & valArray(i) & "%' ) "
                Case MatchPattern.BackwardMatch
                    sReturn &= "( " & field & " LIKE '%" & valArray(i) & "' ) "
                Case Else
                    sReturn &= "( " & field & " LIKE '" & valArray(i) & "%' ) "
            End Select
        Next

        '()をつけるように(現在OR検索のみの為)
        Return " ( " & sReturn & " ) "
    End Function


End Module
