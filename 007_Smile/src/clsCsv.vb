' Reads a delimited text file into memory with TextFieldParser, one string array per record. The
' setter methods switch the delimiter, encoding, quoting and trimming away from their defaults of
' comma, Shift_JIS, quoted fields and trimmed whitespace. They take effect only on a ReadCsv that
' follows them. ReadCsv returns the record count and widens the column-count range.
Imports System.Text
Imports Microsoft.VisualBasic

Public Class clsCsv

    Private Delimited As String = ","
    Private HasFieldsEnclosedInQuotes As Boolean = True
    Private TrimWhiteSpace = True
    Private enc As Encoding = System.Text.Encoding.GetEncoding("shift_jis")


    Public Records As New List(Of String())
    ''' <summary>
    ''' Both start at opposite extremes so that the first record sets them, and an empty file leaves
    ''' them unchanged. Only Records is cleared on each read, so they span every file read by this
    ''' instance.
    ''' </summary>
    Public MaxColumn As Integer = Int32.MinValue
    Public MinColumn As Integer = Int32.MaxValue

    Public Sub SetEncordingUTF8()
        enc = System.Text.Encoding.UTF8
    End Sub

    Public Sub SetDelimiterTAB()
        Delimited = vbTab
    End Sub

    Public Sub SetEnclosedInQuotesFALSE()
        HasFieldsEnclosedInQuotes = False
    End Sub

    Public Sub SetTrimWhiteSpaceFALSE()
        TrimWhiteSpace = False
    End Sub

    Public Function ReadCsv(ByVal CsvFileName As String) As Integer
        Dim RecordCount As Integer = 0

        Try
            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(CsvFileName, enc)
                parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                parser.SetDelimiters(Delimited)
                '項目がすべて""でくくられている場合
                parser.HasFieldsEnclosedInQuotes = HasFieldsEnclosedInQuotes
                '空白文字を削除する場合
                parser.TrimWhiteSpace = TrimWhiteSpace

                Records.Clear()
                Do Until parser.EndOfData
                    Dim Fields As String() = parser.ReadFields()
                    Records.Add(Fields)
                    If MaxColumn < Fields.Count Then MaxColumn = Fields.Count
                    If MinColumn > Fields.Count Then MinColumn = Fields.Count
                    RecordCount += 1
                Loop
            End Using
        Catch ex As Exception
            ' Any parse or I/O error is rethrown as a plain Exception with the original inside.
            Throw New Exception(ex.Message, ex)
        End Try

        Return RecordCount

    End Function

End Class
