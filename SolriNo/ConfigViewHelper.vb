''' <summary>
''' Shared pieces of the settings list pages: finding the ConfigView that hosts a page, and filling
''' a page's card panel.
''' </summary>
Public Class ConfigViewHelper

    ''' <summary>
    ''' The nearest ConfigView above the control, or Nothing when it is not inside one.
    ''' </summary>
    Public Shared Function FindConfigView(control As Control) As ConfigView
        Dim host As Control = control.Parent
        While host IsNot Nothing AndAlso Not TypeOf host Is ConfigView
            host = host.Parent
        End While
        Return CType(host, ConfigView)
    End Function

    ''' <summary>
    ''' Replaces the panel's cards, or shows emptyText when there are none.
    ''' </summary>
    Public Shared Sub ShowCards(panel As FlowLayoutPanel, emptyText As String, cards As List(Of ConfigCard), clicked As ConfigCard.CardClickedEventHandler)
        panel.Hide()
        panel.Controls.Clear()
        If cards.Count = 0 Then
            Dim l As New Label With {.Text = emptyText, .Font = New Font("Microsoft Sans Serif", 9.75, FontStyle.Bold), .AutoSize = True}
            panel.Controls.Add(l)
        Else
            For Each card As ConfigCard In cards
                AddHandler card.CardClicked, clicked
            Next
            panel.Controls.AddRange(cards.ToArray())
        End If
        panel.Show()
    End Sub
End Class
