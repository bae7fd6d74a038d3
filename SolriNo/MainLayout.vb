' Pairs a job type or map type value with display text in two small holder classes, and switches a
' container between a main panel and a configuration panel. Both panels become children at
' construction. Each switch renders its target panel and leaves only that panel visible.
Imports Alriria.BlackBoxAPI.Client.Model


Public Class JobFarmViewItem
    Public JobType As JobDTO.JobTypeEnum
    Public Description As String

    Public Sub New(ByVal newJobType As JobDTO.JobTypeEnum, ByVal newDescription As String)
        JobType = newJobType
        Description = newDescription
    End Sub
End Class

Public Class MapFarmViewItem
    Public MapType As MapDTO.MapTypeEnum
    Public Description As String

    Public Sub New(ByVal newMapType As MapDTO.MapTypeEnum, ByVal newDescription As String)
        MapType = newMapType
        Description = newDescription
    End Sub
End Class

''' <summary>
''' Container control that manages switching between MainView and ConfigView.
''' </summary>
Partial Public Class MainLayout
    Public WithEvents mainView As New MainView
    Public WithEvents configView As New ConfigView

    Public Sub New()

        Me.Controls.Add(mainView)
        Me.Controls.Add(configView)

    End Sub

    ''' <summary>
    ''' Checks every child control, not just the two panels, so any other child is hidden as well.
    ''' </summary>
    Private Sub showCurrent(ByVal controlToShow As System.Windows.Forms.Control)
        For Each control As System.Windows.Forms.Control In Me.Controls
            If control Is controlToShow Then
                control.Show()
            Else
                control.Hide()
            End If
        Next
    End Sub

    Public Sub showConfigView()
        configView.Render()
        showCurrent(configView)
    End Sub

    ''' <summary>
    ''' Unlike showConfigView, this shows the panel before rendering it, then refreshes its farm
    ''' field.
    ''' </summary>
    Public Sub showMainView()
        showCurrent(mainView)
        mainView.render()
        mainView.UpdateFormFarmField()
    End Sub

    Private Sub MainLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Fill docking makes the layout cover its parent's whole client area once loaded.
        Me.Dock = DockStyle.Fill
    End Sub

End Class
