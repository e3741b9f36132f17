''' <summary>
''' Text box that filters typed keys down to digits, comma, period, minus and backspace, and
''' reformats its text through TextFormat whenever it gains or loses focus. On focus loss the text
''' is first tidied and checked as numeric before formatting, and Value parses whatever text
''' results.
''' </summary>
Public Class NumericTextBox

    Inherits TextBox

#Region " Component Designer generated code "

#End Region

    Public ReadOnly Property Value() As Double
        Get
            Dim dValue As Double = 0

            ' Text that does not parse leaves dValue at 0, so Value reads empty or invalid text as
            ' zero.
            Double.TryParse(Me.Text, dValue)
            Return dValue
        End Get
    End Property


    Private _DecimalPlaces As Integer = 0
    Private _Format As String = "#"

    Public Sub New()
        Me.ImeMode = Windows.Forms.ImeMode.Disable
    End Sub

    'now the format to show data e.g ###,##0 (3 decimal places like .001)
    Public Property DecimalPlaces() As Integer
        Get
            Return _DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            _DecimalPlaces = value
        End Set
    End Property

    ' Ansicht-Format
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property


    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Any other character, including control keys other than backspace, is swallowed here.
        If e.KeyChar < "0"c Or e.KeyChar > "9"c Then
            If Not e.KeyChar = vbBack Then
                If Not e.KeyChar = "," Then
                    If Not e.KeyChar = "." Then
                        If Not e.KeyChar = "-" Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
        ' A second period or minus is refused, but a comma may be typed any number of times.
        If e.KeyChar = "." Then
            If Me.Text.IndexOf(".") >= 0 Then
                e.Handled = True
            End If
        End If
        If e.KeyChar = "-" Then
            If Me.Text.IndexOf("-") >= 0 Then
                e.Handled = True
            End If
        End If
        MyBase.OnKeyPress(e)
    End Sub

    ' Wenn TextBox den Fokus erhaelt, dann Format auf TextBox anwenden
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.Text = TextFormat(_Format)
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        ' Keeps the first character and strips every later minus, so "1-2-3" becomes "123" and a
        ' leading minus survives.
        If Me.Text.Length > 2 Then Me.Text = Strings.Left(Me.Text, 1) & Mid(Me.Text, 2).Replace("-", "")

        'Validate Numeric
        If Not Me.Text.Equals("") Then
            If Not IsNumeric(Me.Text) Then
                ' Non-numeric text is replaced by "0", which TextFormat then leaves unchanged
                ' because it is zero.
                Me.Text = 0
            End If
        End If

        MyBase.Text = TextFormat(_Format)
        MyBase.OnLostFocus(e)
    End Sub

    Private Function TextFormat(ByVal strFormat As String) As Object

        Dim strRet As String = MyBase.Text
        Dim dbl As Double = 0
        Double.TryParse(Me.Text, dbl)

        'amount can't be zero must be non zero number e.g  0.01
        If Not dbl = 0 Then

            'add as many deimal places you want
            For ctr As Integer = 0 To DecimalPlaces - 1
                If ctr = 0 Then
                    strFormat = strFormat & "."
                End If
                strFormat = strFormat & "#"
            Next

            strRet = dbl.ToString(strFormat)
        End If

        ' Zero or unparsable text is returned as the original text, unformatted.
        Return strRet

    End Function

End Class
