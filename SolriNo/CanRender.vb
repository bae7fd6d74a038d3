''' <summary>
''' A view that redraws itself from its data on request.
''' </summary>
Public Interface CanRender
    Sub render()
End Interface
