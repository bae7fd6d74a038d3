''' <summary>
''' Implements a single-knob horizontal slider that draws itself. Each paint draws a bar, works out
''' pixels per unit from the control's width and the range from Minimum to Maximum, and places a
''' round knob at Value. Pressing inside the knob's last painted circle starts a drag. Mouse moves
''' over the bar turn the pointer's x back into a value, snapped to ValueSteps, and releasing the
''' button ends the drag. Geometry and scale are stored in fields during painting, so drag
''' calculations always follow the most recent paint.
''' </summary>
Public Class SingleSlider

    Event ValueChanged As EventHandler
    Event MouseEventHappened As EventHandler

    ' Public properties
    Private minimumValue As Double = -10
    Private maximumValue As Double = 100
    Private selectedValue As Double = 10
    Private stepValue As Double = 25

    Public Property Minimum() As Double
        Get
            Return minimumValue
        End Get

        Set(ByVal Value As Double)
            ' Setting either bound only triggers a repaint. Value is not clamped into the new
            ' range.
            minimumValue = Value
            ' Redraw when value is set.
            Me.Invalidate()
        End Set
    End Property

    Public Property Maximum() As Double
        Get
            Return maximumValue
        End Get
        Set(ByVal Value As Double)
            maximumValue = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property Value() As Double
        Get
            Return selectedValue
        End Get
        Set(ByVal Value As Double)
            ' Every assignment repaints and raises ValueChanged, including each one made during a
            ' drag.
            selectedValue = Value
            Me.Invalidate()
            Dim e As New EventArgs()
            RaiseEvent ValueChanged(Me, e)
        End Set
    End Property

    Public Property ValueSteps() As Double
        Get
            Return stepValue
        End Get
        Set(ByVal Value As Double)
            ' Changing the step does not repaint. It only affects later drags.
            stepValue = Value
        End Set
    End Property

    ' Drawing variables
    Private backgroundStartX As Short
    Private backgroundStartY As Short
    Private backgroundWidth As Short
    Private backgroundHeight As Short
    Private backgroundScale As Double

    Private selectedStartX As Short
    Private selectedStartY As Short
    Private selectedWidth As Short
    Private selectedHeight As Short

    ' Selection area
    Private selectorArea1 As Rectangle
    Private selectorArea2 As Rectangle
    Private inMinimumSelector As Boolean

    Public Sub xr()
        InitializeComponent()
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaintBackground(e)

    End Sub

    Private Sub SingleSlider_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Bar width and scale are recalculated only while painting, so a resize must trigger a
        ' repaint.
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Draw stuff here
        MyBase.OnPaint(e)
        ' The bar must be drawn first because it sets backgroundStartX and backgroundScale, which
        ' DrawSelector uses to place the knob.
        DrawBackgroundBar(e.Graphics)
        DrawSelector(e.Graphics)
    End Sub

    Private Sub DrawBackgroundBar(ByVal g As Graphics)
        ' Draw the bar
        backgroundStartX = 18
        backgroundStartY = 9
        ' Leaves 18 pixels on each side so the knob, with its 7-pixel radius, fits at both ends. A
        ' 146-pixel-wide control gets a 110-pixel bar.
        backgroundWidth = Me.Width - backgroundStartX * 2
        backgroundHeight = 4
        Using backgroundBrush As New SolidBrush(Color.FromArgb(51, 66, 121))
            Dim backgroundArea As New Rectangle(backgroundStartX, backgroundStartY, backgroundWidth, backgroundHeight)

            g.FillRectangle(backgroundBrush, backgroundArea)
        End Using

        ' Calculate scale
        backgroundScale = (backgroundWidth) / (maximumValue - minimumValue)
    End Sub

    Private Sub DrawSelector(ByVal g As Graphics)
        ' With the defaults, a value of 10 lands at 18 + (10 - -10) × 1 = 38. Storing the result
        ' in a Short rounds it to a whole pixel.
        selectedStartX = backgroundStartX + (selectedValue - minimumValue) * backgroundScale
        selectedStartY = 9

        Using selectedBrush As New SolidBrush(Color.White)
            ' A 14-pixel circle centred on the knob's x, running from y 4 to 18, which centres it
            ' on the bar's middle at y 11.
            selectorArea1 = New Rectangle(selectedStartX - 7, selectedStartY - 5, 14, 14)

            g.FillEllipse(selectedBrush, selectorArea1)
        End Using
        g.DrawEllipse(Pens.Black, selectorArea1)

    End Sub

    Private Sub DoubleSlider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        RaiseEvent MouseEventHappened(sender, e)
        inMinimumSelector = False

        If selectorArea1.Contains(e.X, e.Y) Then
            inMinimumSelector = True
        End If

    End Sub

    Private Sub DoubleSlider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If inMinimumSelector Then
            ' Calculate new value
            If e.X > backgroundStartX And e.X < backgroundStartX + backgroundWidth Then
                ' At 1 pixel per unit, x = 63 gives (63 - 18) / 1 - 10 = 35. Snapping then gives
                ' Round(35 / 25) × 25 = 25.
                Value = Math.Round(((e.X - backgroundStartX) / backgroundScale) + minimumValue, 1)
                If stepValue > 0 Then
                    Value = Math.Round(selectedValue / stepValue) * stepValue
                End If
                ' Raised again here, with the mouse arguments, on top of the events from the Value
                ' setter.
                RaiseEvent ValueChanged(sender, e)
            End If

        End If

    End Sub

    Private Sub DoubleSlider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If inMinimumSelector Then
            RaiseEvent ValueChanged(sender, e)
        End If
        ' Cleared on every release so later mouse moves do nothing until the knob is pressed
        ' again.
        inMinimumSelector = False
    End Sub

End Class
