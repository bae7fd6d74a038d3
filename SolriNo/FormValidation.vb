''' <summary>
''' Shared checks here each return True when an input fails, and each instance collects error labels
''' shown in a TableLayoutPanel. Callers clear old errors, run the checks, call addValidationError
''' for each failure beside the offending control, then read isValid. isValid holds only while no
''' label has been added since the last clear.
''' </summary>
Public Class FormValidation
    ''' <summary>
    ''' True when secondDate falls on a later calendar day than firstDate; times are dropped, so
    ''' 9:00 and 17:00 on one day give False.
    ''' </summary>
    Public Shared Function isDateGreaterThan(firstDate As Date, secondDate As Date) As Boolean
        Return Date.Compare(firstDate.Date, secondDate.Date) < 0
    End Function

    ''' <summary>
    ''' VB string comparison treats Nothing as equal to an empty string, so both count as empty;
    ''' whitespace does not.
    ''' </summary>
    Public Shared Function isInputEmpty(text As String) As Boolean
        If text = "" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' A text exactly charLimit long passes.
    ''' </summary>
    Public Shared Function isInputTooLong(text As String, charLimit As Integer) As Boolean
        If text.Length > charLimit Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Text that does not parse counts as out of range; bounds are inclusive, so with 0 and 100,
    ''' "100" gives False and "abc" gives True.
    ''' </summary>
    Public Shared Function isInputNotInRange(text As String, min As Double, max As Double) As Boolean
        Dim parsedValue As Double = 0.0
        If Not Double.TryParse(text, parsedValue) Then
            Return True
        End If
        Dim number = Double.Parse(text)
        If number < min Or number > max Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function isInputTooLarge(text As String, max As Double) As Boolean
        Dim parsedValue As Double = 0.0
        If Not Double.TryParse(text, parsedValue) Then
            Return True
        End If
        Dim number = Double.Parse(text)
        If number > max Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Unparseable text also returns True, so it is rejected the same as zero.
    ''' </summary>
    Public Shared Function isInputZero(text As String) As Boolean
        Dim parsedValue As Double = 0.0
        If Not Double.TryParse(text, parsedValue) Then
            Return True
        End If
        Dim number = Double.Parse(text)
        If number = 0 Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function isNotNumeric(text As String) As Boolean
        Return Not IsNumeric(text)
    End Function

    ''' <summary>
    ''' An empty number is accepted as absent; otherwise UK forms starting +44 or 0, with optional
    ''' spaces and an optional # extension of three or four digits, must match.
    ''' </summary>
    Public Shared Function isInvalidPhoneNumber(phoneNumber As String) As Boolean
        If phoneNumber = "" Then
            Return False
        End If
        Dim pattern As String = "^(((\+44\s?\d{4}|\(?0\d{4}\)?)\s?\d{3}\s?\d{3})|((\+44\s?\d{3}|\(?0\d{3}\)?)\s?\d{3}\s?\d{4})|((\+44\s?\d{2}|\(?0\d{2}\)?)\s?\d{4}\s?\d{4}))(\s?\#(\d{4}|\d{3}))?$"
        If Not Text.RegularExpressions.Regex.IsMatch(phoneNumber, pattern) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Empty is accepted; otherwise the text needs non-space characters either side of an @ and no
    ''' whitespace anywhere.
    ''' </summary>
    Public Shared Function isInvalidEmail(email As String) As Boolean
        If email = "" Then
            Return False
        End If
        Dim pattern As String = "^\S+@\S+$"
        If Not Text.RegularExpressions.Regex.IsMatch(email, pattern) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Allows letters, digits and + space ( ) _ -; an empty name has nothing to reject and passes.
    ''' </summary>
    Public Shared Function isInvalidCustomerFarmFieldName(name As String) As Boolean
        Dim specialChars() As String = New String() {"+", " ", "(", ")", "_", "-"}
        For Each character In name
            If Not Char.IsLetterOrDigit(character) AndAlso Not specialChars.Contains(character) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Labels currently on screen, kept so clearValidationErrors can remove them and isValid can
    ''' count them.
    ''' </summary>
    Private validationErrorList As New List(Of Label)
    Private ReadOnly exceptionDisplayTable As TableLayoutPanel
    Public isDirty As Boolean = False

    Public Sub New(exceptionDisplayTable As TableLayoutPanel)
        Me.exceptionDisplayTable = exceptionDisplayTable
    End Sub

    Public Sub addValidationError(text As String, invalidControl As Control, Optional fontSize As Single = 12)
        '--- Place error message underneath invalid input. ---
        Dim invalidControlCol = Me.exceptionDisplayTable.GetColumn(invalidControl)
        ' The label goes one row below the control in the same column, so the control must be a
        ' child of exceptionDisplayTable.
        Dim invalidControlRow = Me.exceptionDisplayTable.GetRow(invalidControl)
        Dim validationLabel As New Label
        validationLabel.Text = text
        validationLabel.ForeColor = Color.Red
        validationLabel.AutoSize = True
        validationLabel.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        validationLabel.Margin = New Padding(10, 0, 0, 0)
        validationLabel.Font = New Font("MS San Serif", fontSize)
        Me.exceptionDisplayTable.Controls.Add(validationLabel, invalidControlCol, invalidControlRow + 1)

        '--- Add validationLabel to validationErrorList for disposal. ---
        validationErrorList.Add(validationLabel)
    End Sub

    Public Sub clearValidationErrors()
        Me.validationErrorList.ForEach(
            Sub(validationLabel As Label)
                ' Each label owns its own Font, so the font is disposed after the label is removed
                ' and disposed.
                Me.exceptionDisplayTable.Controls.Remove(validationLabel)
                Dim labelFont As Font = validationLabel.Font
                validationLabel.Dispose()
                labelFont.Dispose()
            End Sub)
        Me.validationErrorList.Clear()
    End Sub

    Public Function isValid()
        Return validationErrorList.Count = 0
    End Function

End Class
