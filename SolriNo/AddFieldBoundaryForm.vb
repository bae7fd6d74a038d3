Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Draws or redraws the selected field's working boundary on a map. Points are placed by clicking
''' the map after Draw; clicking the first point closes the boundary. Save uploads it as the
''' field's working boundary and updates the field's working area.
''' </summary>
Public Class AddFieldBoundaryForm
    Implements IsForm

    Private mapDisplay As MapFieldBoundary
    Private selectedCustomer As CustomerDTO
    Private selectedFarm As FarmDTO
    Private selectedField As FieldDTO
    Private isDirty As Boolean = False

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        selectedFarm = CustomerStoreAPI.GetState.selectedFarm
        selectedField = CustomerStoreAPI.GetState.selectedField
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
    End Sub

    Private Sub AddFieldBoundaryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mapDisplay = New MapFieldBoundary(Me)
        mapDisplay.InitEvents()
        ' Added after the map's own handlers, so the area shown follows each placed point.
        AddHandler mapDisplay.Map.MouseUp, Sub(s, ev) UpdateAreaLabel()
        mapDisplay.Init(MapPanel.Width, MapPanel.Height)
        mapDisplay.Map.Dock = DockStyle.Fill
        MapPanel.Controls.Add(mapDisplay.Map)

        ShowFieldNamesMenuItem.Checked = mapDisplay.showFieldNames
        ShowWorkingBoundariesMenuItem.Checked = mapDisplay.showWorkingBoundariesForFarm
        ShowFieldBoundariesMenuItem.Checked = mapDisplay.showFieldBoundariesForFarm

        If selectedFarm IsNot Nothing Then
            mapDisplay.ShowBoundariesForFarm(selectedCustomer, selectedFarm, selectedField.Id)
        End If
        ' An existing working boundary is opened for editing; otherwise the map starts at the
        ' farm's postcode and Draw starts a new boundary.
        Dim existingBoundary = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, selectedField)
        If existingBoundary IsNot Nothing AndAlso existingBoundary.Count > 0 Then
            mapDisplay.EditMap(existingBoundary.First)
            mapDisplay.selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY
        ElseIf selectedFarm IsNot Nothing AndAlso selectedFarm.Address IsNot Nothing AndAlso Not String.IsNullOrEmpty(selectedFarm.Address.PostCode) Then
            mapDisplay.CenterOnFarmAddress(selectedFarm.Address)
        End If
        UpdateAreaLabel()
    End Sub

    Private Sub UpdateAreaLabel()
        AreaLabel.Text = "Area: " & FieldHandler.GetFieldAreaFromFarm(mapDisplay.currentBoundarySize, selectedFarm, True)
    End Sub

    Private Sub DrawButton_Click(sender As Object, e As EventArgs) Handles DrawButton.Click
        mapDisplay.selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY
        isDirty = True
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        mapDisplay.points.Clear()
        mapDisplay.finished = False
        mapDisplay.currentBoundarySize = 0
        mapDisplay.ClearOverlays("Marker")
        mapDisplay.ClearOverlays("ThisFieldBoundary")
        mapDisplay.Refresh(True)
        mapDisplay.selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY
        isDirty = True
        UpdateAreaLabel()
    End Sub

    Private Sub ShowFieldNamesMenuItem_Click(sender As Object, e As EventArgs) Handles ShowFieldNamesMenuItem.Click, ShowWorkingBoundariesMenuItem.Click, ShowFieldBoundariesMenuItem.Click
        mapDisplay.showFieldNames = ShowFieldNamesMenuItem.Checked
        mapDisplay.showWorkingBoundariesForFarm = ShowWorkingBoundariesMenuItem.Checked
        mapDisplay.showFieldBoundariesForFarm = ShowFieldBoundariesMenuItem.Checked
        mapDisplay.ShowBoundariesForFarm(selectedCustomer, selectedFarm, selectedField.Id)
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Return mapDisplay.points
    End Function

    ''' <summary>
    ''' The boundary must be closed. The new working area is checked against the subscription's
    ''' area limit, with the field's current working area taken out.
    ''' </summary>
    Public Function Save() As Boolean Implements IsForm.Save
        If Not mapDisplay.finished OrElse mapDisplay.points.Distinct.Count < 3 Then
            MessageBox.Show("Please complete the boundary by clicking on its first point.", "Boundary not finished", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim points As List(Of GMap.NET.PointLatLng) = Serialize()
        Dim newArea As Double = MapHelper.CalcSizeOfPolygon(points)
        Dim currentArea = FieldHandler.GetFieldSize(selectedField, FieldSizeDTO.SizeTypeEnum.WorkArea)
        If Not CoreSecurity.checkFieldsInSubscription(If(currentArea Is Nothing, 0.0, currentArea.Size), newArea) Then Return False

        UtilHelper.ShowPleaseWait("Saving boundary")
        MapBuilder.UploadBoundary(selectedCustomer, selectedFarm, selectedField, points, MapDTO.MapTypeEnum.WorkingBoundary)
        UtilHelper.HidePleaseWait()
        isDirty = False
        Return True
    End Function

    Private Sub SaveBoundaryButton_Click(sender As Object, e As EventArgs) Handles SaveBoundaryButton.Click
        If Save() Then CloseThisForm(False)
    End Sub

    Private Sub CancelBoundaryButton_Click(sender As Object, e As EventArgs) Handles CancelBoundaryButton.Click
        CloseThisForm(True)
    End Sub

    ''' <summary>
    ''' The host FormView shows no buttons for this form, so it is closed from here.
    ''' </summary>
    Private Sub CloseThisForm(withWarning As Boolean)
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(Not CustomerView.InteractingWithUnlicensedNode)
        Dim host As Control = Me.Parent
        While host IsNot Nothing AndAlso Not TypeOf host Is FormView
            host = host.Parent
        End While
        If host IsNot Nothing Then CType(host, FormView).closeForm(withWarning)
    End Sub
End Class
