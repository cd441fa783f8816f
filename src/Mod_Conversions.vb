''' <summary>
''' Converts between text and Boolean, Integer and Double values independently of the user's
''' regional settings.
''' </summary>
Module Mod_Conversions

    Public Function StringToDouble(Text As String) As Double
        If Text = "" Then Text = "0.0"
        If Text = "-" Then Text = "-0.0"
        If Text = "+" Then Text = "0.0"
        ' Commas become dots before the invariant parse, so '3,5' gives 3.5, but '1,234.5' becomes
        ' '1.234.5' and throws FormatException.
        Return Double.Parse(Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)

    End Function
    Public Function BooleanToString(ByVal bool As Boolean) As String
        If bool = True Then
            Return "True"
        Else
            Return "False"
        End If

    End Function
    ''' <summary>
    ''' Case-insensitive: anything other than TRUE, YES or T, including '1', gives False.
    ''' </summary>
    Public Function StringToBoolean(ByVal booltext As String) As Boolean
        Select Case booltext.ToUpper
            Case "TRUE", "YES", "T"
                Return True
            Case Else
                Return False
        End Select
    End Function
    Public Function IntegerToString(ByVal int As Integer) As String
        ' Str puts a leading space before non-negative numbers, and LTrim removes it.
        Return LTrim(Str(int))
    End Function
    Public Function DoubleToString(ByVal Value As Double) As String
        ' Always ten decimals, e.g. 1.5 gives '1.5000000000'. The replace turns a culture's comma
        ' into a dot.
        Return Value.ToString("0.0000000000").Replace(",", ".")
    End Function

End Module
