''' <summary>
''' Runs an update once, after the event being handled has finished, however many events ask for it
''' before then. A CheckedListBox raises ItemCheck before the check state changes, so a redraw that
''' reads CheckedItems is asked for here and runs once the change is applied.
''' </summary>
Public Class DeferredUpdate

    Private ReadOnly owner As Control
    Private ReadOnly update As Action
    Private pending As Boolean = False

    Public Sub New(owner As Control, update As Action)
        Me.owner = owner
        Me.update = update
    End Sub

    Public Sub Request()
        If pending Then Return
        pending = True
        owner.BeginInvoke(New MethodInvoker(Sub()
                                                pending = False
                                                update()
                                            End Sub))
    End Sub

End Class
