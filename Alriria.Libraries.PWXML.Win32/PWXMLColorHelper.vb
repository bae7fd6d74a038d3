' Keeps a fixed color palette and turns color names into HTML image tags. NewListOfColor fills the
' shared list that GetColor reads by position, so call it before GetColor.
Imports System.Drawing

Public Class PWXMLColorHelper
    Private colors As New List(Of Color)

    Public Function NewListOfColor() As List(Of Color)
        ' Each call refills the shared field with the same 23 entries.
        colors.Clear()
        colors.Add(Color.Red)
        colors.Add(Color.Green)
        colors.Add(Color.Blue)
        colors.Add(Color.Yellow)
        colors.Add(Color.Magenta)
        colors.Add(Color.Cyan)
        colors.Add(Color.SandyBrown)
        colors.Add(Color.Chartreuse)
        colors.Add(Color.BlueViolet)
        colors.Add(Color.Brown)
        colors.Add(Color.Gold)
        colors.Add(Color.LawnGreen)
        colors.Add(Color.DarkGreen)
        colors.Add(Color.RoyalBlue)
        colors.Add(Color.PowderBlue)
        colors.Add(Color.SlateBlue)
        colors.Add(Color.YellowGreen)
        colors.Add(Color.Orchid)
        colors.Add(Color.DarkOrchid)
        colors.Add(Color.Plum)
        colors.Add(Color.Magenta)
        colors.Add(Color.Lime)
        colors.Add(Color.OrangeRed)
        ' The field itself is returned, so a caller that edits this list also changes what
        ' GetColor returns.
        Return colors
    End Function
    ''' <summary>
    ''' Before any fill the list is empty, and any index outside 0 to 22 throws.
    ''' </summary>
    Public Function GetColor(ByVal i As Long) As Color
        Return colors.Item(CInt(i))
    End Function
    Public Function SetColorText(ByVal Color As String) As String
        ' Strips the Color.ToString wrapper, so "Color [Red]" becomes "Red" and the tag points at
        ' Red.gif.
        Color = Color.Replace("Color [", "")
        Color = Color.Replace("]", "")
        Return String.Format("<img src='../../media/tablebgimages/{0}.gif' width='40' height='20'>", Color)
    End Function

End Class
