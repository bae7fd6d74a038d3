' Runs a caller-supplied call and turns its outcome into an APIResponsePayload, so callers check
' isSuccessful instead of catching exceptions. A logged-out error ends the session and restarts
' the application. Other API errors and general exceptions appear either as a red label in a given
' control or in an ExceptionMsgBox, which can offer a retry for general errors.
Imports Alriria.BlackBoxAPI.Client.Client

Public Class ExceptionHandling

    Public Shared Function HandleRequest(Of T)(apiCall As Func(Of T), Optional exceptionContol As Control = Nothing, Optional allowRetry As Boolean = True, Optional showErrorDialog As Boolean = True) As APIResponsePayload(Of T)
        Try
            Dim response As T = apiCall()
            Return New APIResponsePayload(Of T)(response, True)
        Catch ex As UserLoggedOutException

            MsgBox("You've been logged out", Nothing, "Logged Out")
            CoreSecurity.AttemptLogout()
            ' After the message, the session is logged out and the application restarted; End then
            ' stops this process at once, so control never returns to the caller.
            Application.Restart()
            End

            Return New APIResponsePayload(Of T)(Nothing, False)
        Catch ex As BlackBoxApiException
            ' When a control is given, the error appears only as a label in it, and
            ' showErrorDialog (or allowRetry below) is not consulted.
            If exceptionContol IsNot Nothing Then
                AddErrorLabelToControl(exceptionContol, ex.message)
            ElseIf showErrorDialog Then
                Dim errorMessage As String = "Something went wrong: " & vbNewLine & "Error Message: " & ex.message & vbNewLine
                Dim ExceptionMsgBox As ExceptionMsgBox = New ExceptionMsgBox(errorMessage, MsgBoxStyle.OkOnly, "Error making request.", ex.StackTrace)
                ExceptionMsgBox.ShowDialog()
                ExceptionMsgBox.Dispose()
            End If
            Console.WriteLine("Exception: " & ex.message)
            ' Unlike the general branch, the detail field takes the API exception's own throwable
            ' value rather than ex.ToString.
            Return New APIResponsePayload(Of T)(Nothing, False, ex.message, ex.throwable)
        Catch ex As Exception
            If exceptionContol IsNot Nothing Then
                AddErrorLabelToControl(exceptionContol, ex.Message)
            ElseIf allowRetry Then
                Dim errorMessage As String = "Something went wrong, would you like to try again?" & vbNewLine & "Error Message: " & ex.Message & vbNewLine
                Dim ExceptionMsgBox As ExceptionMsgBox = New ExceptionMsgBox(errorMessage, MsgBoxStyle.YesNo, "Error making request.", ex.StackTrace)
                Dim result As DialogResult = ExceptionMsgBox.ShowDialog()
                ExceptionMsgBox.Dispose()
                If result = DialogResult.Yes Then
                    ' A Yes repeats the same call through a fresh HandleRequest with no control
                    ' and default flags, so a failing retry can prompt again. Each retry nests one
                    ' more call, and its payload is returned in place of this one.
                    Return HandleRequest(apiCall, Nothing)
                End If
            End If
            Console.WriteLine("Exception: " & ex.Message)
            Return New APIResponsePayload(Of T)(Nothing, False, ex.Message, ex.ToString)
        End Try
    End Function

    Private Shared Sub AddErrorLabelToControl(cont As Control, errorMessage As String)
        Dim label = New Label
        label.Text = errorMessage
        label.ForeColor = Color.Red
        label.Font = New Font("Arial", 9)
        label.Dock = DockStyle.Fill
        cont.Controls.Add(label)
    End Sub

    ''' <summary>
    ''' Joins only the dictionary values into one label, each followed by a newline; keys are
    ''' ignored, and an empty dictionary adds an empty label.
    ''' </summary>
    Private Shared Sub AddErrorLabelToControl(cont As Control, errorMessages As Dictionary(Of String, String))
        Dim label = New Label
        For Each kvp As KeyValuePair(Of String, String) In errorMessages
            label.Text &= kvp.Value & vbNewLine
        Next
        label.ForeColor = Color.Red
        label.Font = New Font("Arial", 9)
        label.Dock = DockStyle.Fill
        cont.Controls.Add(label)
    End Sub
End Class
