''' <summary>
''' Shared routines that restyle a WinForms Button in place for one visual role each: flat
''' rendering, border, background, text colour and font. The Enabled/Disabled pairs also set the
''' button's Enabled property, so one call changes both its state and its look. Nothing is stored
''' between calls, so the last method applied wins for every property it sets. Properties a method
''' leaves out keep whatever an earlier call gave them.
''' </summary>
Public Class ButtonHelper
    Public Shared Sub UpdateSuccessButtonStyle(ByRef button As Button)
        ' The FlatAppearance border and hover settings below only show when FlatStyle is Flat, so
        ' every method sets this first.
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 3
        button.FlatAppearance.BorderColor = Color.YellowGreen
        button.BackColor = Color.AliceBlue
        ' Each call builds a new Font object instead of sharing one instance across buttons.
        button.Font = New Font("Sans Serif", 10)
    End Sub

    ''' <summary>
    ''' Same border width and font as the success style, but the border and fill both use the system
    ''' ActiveCaption colour instead of yellow-green on light blue.
    ''' </summary>
    Public Shared Sub UpdateCancelButtonStyle(ByRef button As Button)
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 3
        button.FlatAppearance.BorderColor = SystemColors.ActiveCaption
        button.BackColor = SystemColors.ActiveCaption
        button.Font = New Font("Sans Serif", 10)
    End Sub

    Public Shared Sub UpdateGeneralButtonStyle(ByRef button As Button)
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 3
        button.FlatAppearance.BorderColor = SystemColors.ActiveCaption
        button.BackColor = Color.AliceBlue
        button.Font = New Font("Sans Serif", 10)
    End Sub

    ''' <summary>
    ''' Unlike the other methods, this one does not set the font, so the button keeps its current
    ''' font and only gets a thinner 2-pixel border.
    ''' </summary>
    Public Shared Sub UpdateGeneralSmallButtonStyle(ByRef button As Button)
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 2
        button.FlatAppearance.BorderColor = SystemColors.ActiveCaption
        button.BackColor = Color.AliceBlue
    End Sub

    ''' <summary>
    ''' Matches the primary enabled style except that the font is Regular rather than Bold.
    ''' </summary>
    Public Shared Sub UpdateBlueEnabledButtonStyle(ByRef button As Button)

        button.Enabled = True
        button.FlatStyle = FlatStyle.Flat
        ' With a border width of 0, BorderColor is not set here, so a colour left by an earlier
        ' style stays stored but is not drawn.
        button.FlatAppearance.BorderSize = 0
        button.FlatAppearance.MouseOverBackColor = Color.FromArgb(30, 49, 98)
        button.BackColor = Color.FromArgb(53, 78, 153)
        button.ForeColor = Color.White
        button.Font = New Font("Sans Serif", 9, FontStyle.Regular)

    End Sub

    ''' <summary>
    ''' A disabled button gets a grey fill and grey text with a 2-pixel dark-blue outline. The hover
    ''' colour is still set, so it matches the enabled style if a later call re-enables the button
    ''' without restyling it.
    ''' </summary>
    Public Shared Sub UpdateBlueDisabledButtonStyle(ByRef button As Button)

        button.Enabled = False
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 2
        button.FlatAppearance.BorderColor = Color.FromArgb(30, 49, 98)
        button.FlatAppearance.MouseOverBackColor = Color.FromArgb(30, 49, 98)
        button.BackColor = Color.FromArgb(229, 229, 229)
        button.ForeColor = Color.FromArgb(145, 145, 145)
        button.Font = New Font("Sans Serif", 9, FontStyle.Regular)
    End Sub

    Public Shared Sub UpdatePrimaryEnabledButtonStyle(ByRef button As Button)

        button.Enabled = True
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 0
        button.FlatAppearance.MouseOverBackColor = Color.FromArgb(30, 49, 98)
        button.BackColor = Color.FromArgb(53, 78, 153)
        button.ForeColor = Color.White
        button.Font = New Font("Sans Serif", 9, FontStyle.Bold)

    End Sub

    ''' <summary>
    ''' Bold counterpart of the blue disabled style, used to pair with the primary enabled style.
    ''' </summary>
    Public Shared Sub UpdatePrimaryDisabledButtonStyle(ByRef button As Button)

        button.Enabled = False
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 2
        button.FlatAppearance.BorderColor = Color.FromArgb(30, 49, 98)
        button.FlatAppearance.MouseOverBackColor = Color.FromArgb(30, 49, 98)
        button.BackColor = Color.FromArgb(229, 229, 229)
        button.ForeColor = Color.FromArgb(145, 145, 145)
        button.Font = New Font("Sans Serif", 9, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' The secondary style hovers to a mid grey (190,190,190) over a light grey fill instead of
    ''' using the dark-blue scheme.
    ''' </summary>
    Public Shared Sub UpdateSecondaryEnabledButtonStyle(ByRef button As Button)

        button.Enabled = True
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 0
        button.FlatAppearance.MouseOverBackColor = Color.FromArgb(190, 190, 190)
        button.BackColor = Color.FromArgb(229, 229, 229)
        button.ForeColor = Color.Black
        button.Font = New Font("Sans Serif", 9, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Differs from the secondary enabled style only in being disabled and having grey text. Unlike
    ''' the other disabled styles, it has no border.
    ''' </summary>
    Public Shared Sub UpdateSecondaryDisabledButtonStyle(ByRef button As Button)

        button.Enabled = False
        button.FlatStyle = FlatStyle.Flat
        button.FlatAppearance.BorderSize = 0
        button.FlatAppearance.MouseOverBackColor = Color.FromArgb(190, 190, 190)
        button.BackColor = Color.FromArgb(229, 229, 229)
        button.ForeColor = Color.FromArgb(145, 145, 145)
        button.Font = New Font("Sans Serif", 9, FontStyle.Bold)
    End Sub

End Class
