' Reads a delimited text file into a list of string arrays with TextFieldParser, and tracks the
' widest and narrowest row seen. The setter methods switch the encoding from the Shift_JIS
' default, the delimiter, quote handling and trimming; they only take effect on ReadCsv calls made
' after them. ReadCsv returns the number of rows read.
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Public Class clsCsv
    Private Delimited As String = ","
    Private HasFieldsEnclosedInQuotes As Boolean = True
    Private TrimWhiteSpace As Object = True
    Private enc As Encoding = Encoding.GetEncoding("shift_jis")

    Public Records As List(Of String()) = New List(Of String())
    ''' <summary>
    ''' These start at opposite extremes so the first row sets both. ReadCsv does not reset them, so
    ''' they span every file this instance has read, and they stay at the extremes when no row has
    ''' been read.
    ''' </summary>
    Public MaxColumn As Integer = Integer.MinValue
    Public MinColumn As Integer = Integer.MaxValue

    ''' <summary>
    ''' UTF-8読み込みに設定
    ''' </summary>
    Public Sub SetEncordingUTF8()
        enc = Encoding.UTF8
    End Sub

    ''' <summary>
    ''' デリミタをタブに設定
    ''' </summary>
    Public Sub SetDelimiterTAB()
        Delimited = vbTab
    End Sub

    ''' <summary>
    ''' データを""で囲わない時に設定
    ''' </summary>
    Public Sub SetEnclosedInQuotesFALSE()
        HasFieldsEnclosedInQuotes = False
    End Sub

    ''' <summary>
    ''' 空白データを無視しない時に設定
    ''' </summary>
    Public Sub SetTrimWhiteSpaceFALSE()
        TrimWhiteSpace = False
    End Sub

    ''' <summary>
    ''' CSV読込
    ''' </summary>
    ''' <param name="CsvFileName">読込CSV</param>
    Public Function ReadCsv(ByVal CsvFileName As String) As Integer
        ReadCsv = 0
        Try
            Using parser As TextFieldParser = New TextFieldParser(CsvFileName, enc)
                parser.TextFieldType = FieldType.Delimited
                parser.SetDelimiters(Delimited)
                parser.HasFieldsEnclosedInQuotes = HasFieldsEnclosedInQuotes
                parser.TrimWhiteSpace = TrimWhiteSpace

                ' Records holds only the latest file's rows, and after a successful read its count
                ' equals the value returned.
                Records.Clear()
                While Not parser.EndOfData
                    Dim row As String() = parser.ReadFields()
                    Records.Add(row)
                    If MaxColumn < row.Count Then MaxColumn = row.Count
                    If MinColumn > row.Count Then MinColumn = row.Count
                    ReadCsv += 1
                End While
            End Using
        Catch ex As Exception
            ' The message is passed on, with the original exception as its inner exception.
            Throw New Exception(ex.Message, ex)
        End Try
    End Function
End Class
