' Draws and drives a two-handle range slider by hand. OnPaint draws the background bar, then the
' selected segment, then the two round handles. Each step stores pixel geometry in fields that the
' next step and the mouse handlers read. MouseDown hit-tests the handle rectangles from the last
' paint. MouseMove turns the pointer X back into a value through backgroundScale and sets
' SelectedMinimum or SelectedMaximum. MouseUp raises the change event once more and clears the
' drag flags.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class DoubleSlider


#Region "Events"


    'Minimum value slider has been moved
    Event MinimumValueChanged As EventHandler

    'Maximum value slider has been moved
    Event MaximumValueChanged As EventHandler

    ''' <summary>
    ''' Raised at the start of every mouse-down, passing on the original sender and MouseEventArgs.
    ''' </summary>
    Event MouseEventHappened As EventHandler

#End Region

#Region "Attributes"

    ''' <summary>
    ''' Defaults used until the properties are set. No setter checks the ordering of these values,
    ''' and equal Minimum and Maximum make the divisor in DrawBackgroundBar zero.
    ''' </summary>
    Private minimumValue As Double = -10
    Private maximumValue As Double = 100
    Private selectedMinimumValue As Double = 10
    Private selectedMaximumValue As Double = 90

    ''' <summary>
    ''' Bar geometry in pixels, recomputed on every paint by DrawBackgroundBar and read by
    ''' DrawSelectedBar and the mouse handlers.
    ''' </summary>
    Private backgroundStartX As Int16
    Private backgroundStartY As Int16
    Private backgroundWidth As Int16
    Private backgroundHeight As Int16

    ''' <summary>
    ''' Pixels per value unit: a 200 px wide control gives backgroundWidth 164, and the range
    ''' -10..100 then gives 164 / 110 ≈ 1.49.
    ''' </summary>
    Private backgroundScale As Double

    ''' <summary>
    ''' The Double expressions assigned to these in DrawSelectedBar are implicitly narrowed to
    ''' Int16, so fractional pixels are rounded.
    ''' </summary>
    Private selectedStartX As Int16
    Private selectedStartY As Int16
    Private selectedWidth As Int16
    Private selectedHeight As Int16

    ''' <summary>
    ''' Handle hit areas from the last paint. Before the first paint they are empty rectangles, so
    ''' no drag can start.
    ''' </summary>
    Private selectorArea1 As Rectangle
    Private selectorArea2 As Rectangle

    ''' <summary>
    ''' Set on MouseDown and cleared on MouseUp. Both can be True at once when the two handle
    ''' circles overlap.
    ''' </summary>
    Private inMinimumSelector As Boolean
    Private inMaximumSelector As Boolean

#End Region

#Region "Properties"

    Public Property Minimum() As Double
        Get
            Return minimumValue
        End Get
        Set(ByVal value As Double)
            minimumValue = value
            Invalidate()
        End Set
    End Property

    Public Property Maximum() As Double
        Get
            Return maximumValue
        End Get
        Set(ByVal value As Double)
            maximumValue = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Raises MinimumValueChanged on every set, whether the set comes from code or from a drag.
    ''' </summary>
    Public Property SelectedMinimum() As Double
        Get
            Return selectedMinimumValue
        End Get
        Set(ByVal value As Double)
            selectedMinimumValue = value
            Invalidate()
            Dim e As New EventArgs
            RaiseEvent MinimumValueChanged(Me, e)
        End Set
    End Property

    Public Property SelectedMaximum() As Double
        Get
            Return selectedMaximumValue
        End Get
        Set(ByVal value As Double)
            selectedMaximumValue = value
            Invalidate()
            Dim e As New EventArgs
            RaiseEvent MaximumValueChanged(Me, e)
        End Set
    End Property

#End Region

#Region "Methods"

    Sub New()

        ' Required for Windows Form Designer support
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub


    ' Need some components to reinitialize the control due to using property set
    ' when creating the component by the form designer
    Public Sub xq()
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)

        MyBase.OnPaintBackground(e)

    End Sub

    ''' <summary>
    ''' Bar width depends on Me.Width, so a resize must trigger a repaint to recompute the geometry
    ''' and the scale.
    ''' </summary>
    Private Sub DoubleSlider_Resize(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Resize

        Invalidate()

    End Sub

    ''' <summary>
    ''' Order matters: DrawBackgroundBar sets backgroundStartX and backgroundScale for
    ''' DrawSelectedBar, which sets the selected fields used by DrawSelectors.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        DrawBackgroundBar(e.Graphics)

        DrawSelectedBar(e.Graphics)

        DrawSelectors(e.Graphics)

    End Sub

    Private Sub DrawBackgroundBar(ByVal g As Graphics)
        ' The fixed 18 px margin on each side leaves room for the handles drawn around the bar
        ' ends.
        backgroundStartX = 18
        backgroundStartY = 9
        backgroundWidth = Me.Width - backgroundStartX * 2
        backgroundHeight = 4

        Dim backgroundBrush As SolidBrush
        backgroundBrush = New SolidBrush(Color.Orange)

        Dim backgroundRectangle As Rectangle
        backgroundRectangle = New Rectangle(backgroundStartX,
                                            backgroundStartY,
                                            backgroundWidth,
                                            backgroundHeight)

        g.FillRectangle(backgroundBrush,
                        backgroundRectangle)
        backgroundBrush.Dispose()

        ' Computed after drawing, but it must stay in this method because DrawSelectedBar and
        ' MouseMove both read it.
        backgroundScale = backgroundWidth / (maximumValue - minimumValue)

    End Sub

    Private Sub DrawSelectedBar(ByVal g As Graphics)
        ' Worked example with width 200, range -10..100 and selection 10..90: scale ≈ 1.4909,
        ' start = 18 + 20 × 1.4909 ≈ 47.8 → 48, and width = 80 × 1.4909 ≈ 119.3 → 119.
        selectedStartX = backgroundStartX + (selectedMinimumValue - minimumValue) * backgroundScale
        selectedStartY = 9
        selectedWidth = (Me.SelectedMaximum - selectedMinimumValue) * backgroundScale
        selectedHeight = 4

        Dim selectedBrush As SolidBrush
        selectedBrush = New SolidBrush(Color.FromArgb(51, 66, 121))

        Dim selectedRectangle As Rectangle
        selectedRectangle = New Rectangle(selectedStartX,
                                            selectedStartY,
                                            selectedWidth,
                                            selectedHeight)

        g.FillRectangle(selectedBrush,
                        selectedRectangle)
        selectedBrush.Dispose()
    End Sub

    Private Sub DrawSelectors(ByVal g As Graphics)

        Dim selectorBrush As SolidBrush
        selectorBrush = New SolidBrush(Color.White)

        ' Each handle is a 14×14 circle whose top-left corner is 5 px left of and above a segment
        ' end. The first sits at the minimum end, the second at the maximum end.
        selectorArea1 = New Rectangle(selectedStartX - 5, selectedStartY - 5, 14, 14)
        g.FillEllipse(selectorBrush, selectorArea1)
        g.DrawEllipse(Pens.Black, selectorArea1)

        selectorArea2 = New Rectangle(selectedStartX + selectedWidth - 5, selectedStartY - 5, 14, 14)
        g.FillEllipse(selectorBrush, selectorArea2)
        g.DrawEllipse(Pens.Black, selectorArea2)
        selectorBrush.Dispose()

    End Sub

    Private Sub DoubleSlider_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        RaiseEvent MouseEventHappened(sender, e)

        inMinimumSelector = False
        inMaximumSelector = False

        ' Overlapping handles set both flags, so one drag may then move either or both values.
        If selectorArea1.Contains(e.X, e.Y) Then inMinimumSelector = True
        If selectorArea2.Contains(e.X, e.Y) Then inMaximumSelector = True
    End Sub

    Private Sub DoubleSlider_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        ' Inverse of the DrawSelectedBar mapping: value = (x − 18) / scale + minimum. It is
        ' accepted only while the pointer is strictly inside the bar and the new minimum stays
        ' below the current maximum.
        If _
            inMinimumSelector = True _
            AndAlso (e.X > backgroundStartX _
            And e.X < backgroundStartX + backgroundWidth) _
            AndAlso (e.X - backgroundStartX) / backgroundScale + minimumValue < selectedMaximumValue _
            Then

            ' Rounded to one decimal: with scale 1.4909, x = 78 gives 60 / 1.4909 − 10 ≈ 30.24 →
            ' 30.2. The setter already raises MinimumValueChanged, so listeners receive it twice
            ' per accepted move.
            SelectedMinimum = Math.Round(((e.X - backgroundStartX) / backgroundScale + minimumValue), 1)

            RaiseEvent MinimumValueChanged(sender, e)

        End If

        ' Mirror of the minimum case: the new maximum must stay above the current minimum.
        If _
            inMaximumSelector = True _
            AndAlso (e.X > backgroundStartX _
            And e.X < backgroundStartX + backgroundWidth) _
            AndAlso (e.X - backgroundStartX) / backgroundScale + minimumValue > selectedMinimumValue _
            Then

            SelectedMaximum = Math.Round(((e.X - backgroundStartX) / backgroundScale + minimumValue), 1)

            RaiseEvent MaximumValueChanged(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Raises the change event for the handle that was grabbed, even when it was never moved,
    ''' before clearing both flags.
    ''' </summary>
    Private Sub DoubleSlider_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp


        If inMinimumSelector Then RaiseEvent MinimumValueChanged(sender, e)
        If inMaximumSelector Then RaiseEvent MaximumValueChanged(sender, e)

        inMinimumSelector = False
        inMaximumSelector = False

    End Sub


#End Region


End Class
