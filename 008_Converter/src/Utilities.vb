''' <summary>
''' Turns fixed-width numeric text into readable decimal strings. The two- and four-decimal helpers
''' trim the field, insert a decimal point a fixed number of places from the right, then pass the
''' result to ConvertAlphaToNumber, which decodes a sign-carrying last character into a digit and an
''' optional minus sign. ConvertFromAsterisk maps a lone asterisk to zero. gFileType holds one
''' FileType value shared by the whole program.
''' </summary>
Public Class Utilities

    Enum FileType As Byte
        Column80Version1 = 1
        Column80Version2 = 2
        XMLVersion1 = 3
    End Enum

    ''' <summary>
    ''' Shared, so every caller in the process sees the same value, not one per instance.
    ''' </summary>
    Public Shared gFileType As FileType

    Public Shared Function ConvertAlphaToNumber(ByVal valueToConvert As String) As String
        Dim returnValue As String
        Dim conversionValue As String
        Dim mathSignIndicator As Boolean
        Dim valueToConvertWithoutEnding As String
        Dim valueEnding As String = ""

        mathSignIndicator = False

        'if there are no characters in the string, return nothing
        valueToConvert = valueToConvert.Trim()
        If valueToConvert.Length = 0 Then
            Return ""
        End If

        With valueToConvert
            ' A one-character input leaves an empty prefix, so "J" on its own yields "-1".
            valueEnding = valueToConvert.Substring(valueToConvert.Length - 1)
            valueToConvertWithoutEnding = valueToConvert.Substring(0, valueToConvert.Length - 1)

            ' Starting from the whole input lets the Equals test below detect that no case
            ' matched; a last character outside the table leaves the value unchanged apart from
            ' trimming.
            returnValue = valueToConvert
            Select Case valueEnding
                Case "}"
                    returnValue = "0"
                    mathSignIndicator = True
                Case "J"
                    returnValue = "1"
                    mathSignIndicator = True
                Case "K"
                    returnValue = "2"
                    mathSignIndicator = True
                Case "L"
                    returnValue = "3"
                    mathSignIndicator = True
                Case "M"
                    returnValue = "4"
                    mathSignIndicator = True
                Case "N"
                    returnValue = "5"
                    mathSignIndicator = True
                Case "O"
                    returnValue = "6"
                    mathSignIndicator = True
                Case "P"
                    returnValue = "7"
                    mathSignIndicator = True
                Case "Q"
                    returnValue = "8"
                    mathSignIndicator = True
                Case "R"
                    returnValue = "9"
                    mathSignIndicator = True
                Case "{"
                    returnValue = "0"
                Case "A"
                    returnValue = "1"
                Case "B"
                    returnValue = "2"
                Case "C"
                    returnValue = "3"
                Case "D"
                    returnValue = "4"
                Case "E"
                    returnValue = "5"
                Case "F"
                    returnValue = "6"
                Case "G"
                    returnValue = "7"
                Case "H"
                    returnValue = "8"
                Case "I"
                    returnValue = "9"
            End Select

            ' The minus sign goes in front of the whole prefix, including any "0." the callers
            ' added, so "0.0J" becomes "-0.01".
            If returnValue.Equals(valueToConvert) = False Then
                If mathSignIndicator Then
                    returnValue = "-" + valueToConvertWithoutEnding + returnValue
                Else
                    returnValue = valueToConvertWithoutEnding + returnValue
                End If
            End If
        End With

        Return returnValue.Trim()

    End Function

    ''' <summary>
    ''' Compares the trimmed text case-insensitively with "*"; any other input is returned
    ''' untrimmed.
    ''' </summary>
    Public Shared Function ConvertFromAsterisk(ByVal valueToConvert As String) As String
        If String.Compare(valueToConvert.Trim(), "*", True) = 0 Then
            Return "0"
        Else
            Return valueToConvert
        End If
    End Function

    ''' <summary>
    ''' Places four decimals before decoding, so the sign character counts as the last digit:
    ''' "123456" gives "12.3456", "1234" gives "0.1234", and "12" is left-padded to "0.0012".
    ''' </summary>
    Public Shared Function ConvertToFourDecimalPlaces(ByVal valueToConvert As String) As String
        Dim returnValue As String = ""

        'if there are no characters in the string, return nothing
        valueToConvert = valueToConvert.Trim()
        If valueToConvert.Length = 0 Then
            Return ""
        End If

        'insert the decimal point
        With valueToConvert
            If .Length >= 5 Then
                returnValue = .Substring(0, .Length - 4) + "." + .Substring(.Length - 4)
            ElseIf .Length = 4 Then
                returnValue = "0." + valueToConvert
            ElseIf .Length < 4 Then
                returnValue = "0." + valueToConvert.PadLeft(4, "0"c)
            End If
        End With

        'convert alpha characters to numeric
        Return ConvertAlphaToNumber(returnValue)
    End Function

    ''' <summary>
    ''' Same scheme with two decimals: "12345" gives "123.45", "45" gives "0.45", and "J" becomes
    ''' "0.0J" and then "-0.01".
    ''' </summary>
    Public Shared Function ConvertToTwoDecimalPlaces(ByVal valueToConvert As String) As String
        Dim returnValue As String = ""

        'if there are no characters in the string, return nothing
        valueToConvert = valueToConvert.Trim()
        If valueToConvert.Length = 0 Then
            Return ""
        End If

        'insert the decimal point
        With valueToConvert
            If .Length >= 3 Then
                returnValue = .Substring(0, .Length - 2) + "." + .Substring(.Length - 2)
            ElseIf .Length = 2 Then
                returnValue = "0." + valueToConvert
            ElseIf .Length = 1 Then
                returnValue = "0.0" + valueToConvert
            End If
        End With

        'convert alpha characters to numeric
        Return ConvertAlphaToNumber(returnValue)
    End Function

End Class
