' Lets the user choose a location for the selected field on a map by clicking, by searching a
' place or postcode, or by entering an OS map reference. Each successful route ends in
' UpdateOutputTable, which fills the latitude, longitude and map reference boxes. SaveButton_Click
' reads those boxes back and raises them through the shared FormSaved event. Map events are hooked
' on load and unhooked when the form is disposed.
Imports GeoUK.Coordinates
Imports GMap.NET

Public Class MapSearchForm
    Public dialog As New ModalHelper(Me) With
            {
                .anchorScope = frmMain.MainLayout1.mainView
            }

    Public WithEvents MapDisplay As New MapSearch
    Private Validator As FormValidation
    ''' <summary>
    ''' Shared, so handlers attach to the class rather than to one instance and hear saves from
    ''' every open form.
    ''' </summary>
    Public Shared Event FormSaved(savedFieldReference As FieldInfoReference)

    ''' <summary>
    ''' When non-empty at load, this is searched as an OS map reference instead of using the field
    ''' boundary or the customer postcode.
    ''' </summary>
    Public MapReference As String = ""



    Private Sub MapSearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition
        Validator = New FormValidation(InputLayoutPanel)

        ' set up the map
        MapDisplay.InitEvents()
        MapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)
        MapPanel.Controls.Add(MapDisplay.Map)

        ' load the current field boundary if it exists
        Dim customerGuid As Guid = Guid.Parse(CustomerStore.GetState().selectedCustomer.Guid)
        Dim fieldGuid As String = CustomerStore.GetState().selectedField.Guid

        ' Order of preference: an explicit map reference, then an existing field boundary (only
        ' the zoom is set here), then the customer's postcode geocoded through the place search.
        If MapReference <> "" Then
            SearchText.Text = MapReference
            OSLookupOption.Checked = True
            SearchMapByMapReference(SearchText)
        ElseIf MapDisplay.fieldHasBoundary(fieldGuid) Then
            MapDisplay.Map.Zoom = 16
        Else
            Dim customerInfo As CustomerInfo = CustomerInfoWS.GetCustomerInfoByGUID(customerGuid)
            If customerInfo.postcode <> "" Then
                SearchText.Text = customerInfo.postcode
                OSLookupOption.Checked = False
                Dim loc As PointF = BBCoreWSHelper.GetLatLngFromSearch(SearchText.Text)
                ' A zero in either coordinate is treated as no result, leaving the map where it
                ' was.
                If loc.X <> 0 And loc.Y <> 0 Then
                    MapDisplay.Map.Position = New GMap.NET.PointLatLng(loc.Y, loc.X)
                    MapDisplay.Map.Zoom = 16
                End If
            End If
        End If
    End Sub

    Private Sub Map_Click(mousePoint As GPoint, latLngPosition As GMap.NET.PointLatLng, utmPoisiton As UTMPosition) Handles MapDisplay.MapClickEvent
        MapDisplay.AddMarker(latLngPosition)
        UpdateOutputTable(latLngPosition)
    End Sub

    Private Sub UpdateOutputTable(latlngPosition As GMap.NET.PointLatLng)
        ' Six decimal places, e.g. 52.1234567 becomes 52.123457; SaveButton_Click parses these
        ' rounded strings back, so saved values carry that precision.
        LatitudeOutput.Text = Math.Round(latlngPosition.Lat, 6).ToString
        LongitudeOutput.Text = Math.Round(latlngPosition.Lng, 6).ToString
        OSMapReferenceOutput.Text = GeoUKHelper.ConvertToOSMapReferenceLong(New LatitudeLongitude(latlngPosition.Lat, latlngPosition.Lng), 5)
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        ' validate the input first
        Validator.isDirty = True
        HandleValidation()
        If Validator.isValid Then
            ' The unchecked case is the OS map reference option.
            If MapSearchOption.Checked Then
                Dim loc As PointF = BBCoreWSHelper.GetLatLngFromSearch(SearchText.Text)
                If loc.X <> 0 And loc.Y <> 0 Then
                    MapDisplay.Map.Position = New GMap.NET.PointLatLng(loc.Y, loc.X)
                    MapDisplay.Map.Zoom = 16
                End If
            Else
                SearchMapByMapReference(SearchText)
            End If
        End If
    End Sub

    Private Sub SearchMapByMapReference(SearchText As TextBox)
        ' calculate the map reference and update coordinates
        Try
            ' Any exception from converting a malformed reference is reported as a validation
            ' error on the search box instead of propagating.
            Dim location As PointLatLng = GeoUKHelper.ConvertToLatLongForGMap(SearchText.Text)
            MapDisplay.Map.Position = location
            MapDisplay.Map.Zoom = 16
            MapDisplay.AddMarker(location)
            UpdateOutputTable(location)
        Catch ex As Exception
            Validator.addValidationError("Incorrect OS Map reference format", SearchText, 12)
        End Try
    End Sub

    ''' <summary>
    ''' The outputs are only filled by a map click or a successful reference search, so nothing is
    ''' saved until a point has been chosen.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' save the lat / lngs and the map reference
        If LatitudeOutput.Text <> "" And LongitudeOutput.Text <> "" Then
            Dim lat As Double = Convert.ToDouble(LatitudeOutput.Text)
            Dim lng As Double = Convert.ToDouble(LongitudeOutput.Text)
            Dim mapReference As String = OSMapReferenceOutput.Text

            RaiseEvent FormSaved(New FieldInfoReference(mapReference, lat, lng))
            Me.DialogResult = DialogResult.OK
            Me.Dispose()
        End If

    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Dispose()
    End Sub


    Private Sub HandleValidation()
        Validator.clearValidationErrors()

        ' Only emptiness is checked here; reference format errors are added separately in
        ' SearchMapByMapReference.
        If SearchText.Text = "" Then
            Validator.addValidationError("Please enter something to search", SearchText, 12)
        End If
    End Sub

    Private Sub SearchText_TextChanged(sender As Object, e As EventArgs) Handles SearchText.TextChanged
        If Validator.isDirty Then
            HandleValidation()
        End If
    End Sub

    ''' <summary>
    ''' Closing from the window frame also disposes the form, which runs the event cleanup below.
    ''' </summary>
    Private Sub FieldInfoDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub MapSearchForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Pairs with InitEvents in the load handler.
        MapDisplay.DestroyEvents()
    End Sub

End Class
