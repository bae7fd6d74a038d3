Public Class ValidationHelper
    ''' <summary>
    ''' Inclusive comparison of character codes, e.g. "a" to "z" accepts both ends.
    ''' </summary>
    Private Shared Function CheckKeyRange(startkey As Char, endkey As Char, key As Char)
        If Asc(key) >= Asc(startkey) And Asc(key) <= Asc(endkey) Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Validate keypress input, valid a-z, A-Z, 0-9, -, and space
    ''' </summary>
    ''' <param name="key">Char from keypress event</param>
    ''' <returns>True for valid, false for invalid</returns>
    ''' <remarks>To be used to validate input fields which need to be put through the pwxml tool </remarks>
    Public Shared Function ValidateKeyPressForPWXML(ByVal key As Char) As Boolean
        ' Only ASCII letters, digits, space and hyphen pass. Backspace, other control keys and
        ' accented letters return False.
        If key = " " Or key = "-" Or CheckKeyRange("a", "z", key) Or CheckKeyRange("A", "Z", key) Or CheckKeyRange("0", "9", key) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
