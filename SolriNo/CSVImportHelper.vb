Imports GMap.NET.WindowsForms
Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Turns the rows in CSVData.CSVDataString into boundaries, EC readings, yield values or soil
''' sample jobs for the currently selected customer, farm and field. Template column indexes say
''' where each value sits in a row. In every import, a row too short to hold both the latitude and
''' longitude columns is skipped.
''' </summary>
Public Class CSVImportHelper

    Public Shared Sub ImportBoundary(template As CSVImportTemplate)
        ' The selection is read once, before the loop, so every point in this import goes to the
        ' same customer, farm and field.
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        Dim points As New List(Of GMap.NET.PointLatLng)
        For Each row As CSVRowString In CSVData.CSVDataString
            If template.LatitudeColumn < row.Values.Count And template.LongitudeColumn < row.Values.Count Then
                ' PointLatLng takes latitude first, the reverse of the longitude-first order used
                ' for PWXML and sample points further down.
                points.Add(New GMap.NET.PointLatLng(Convert.ToDouble(row.Values(template.LatitudeColumn)), Convert.ToDouble(row.Values(template.LongitudeColumn))))
            End If
        Next

        ' The template flag alone picks the map type: True gives workingBoundary and False gives
        ' fieldBoundary.
        Dim boundaryType As MapDTO.MapTypeEnum
        If (template.ImportAsWorkingBoundary) Then
            boundaryType = MapDTO.MapTypeEnum.workingBoundary
        Else
            boundaryType = MapDTO.MapTypeEnum.fieldBoundary
        End If

        ' Only a working boundary is checked against the subscription; a field boundary goes
        ' straight to upload.
        If boundaryType.Equals(MapDTO.MapTypeEnum.workingBoundary) Then
            Dim boundaryArea As Double = MapHelper.CalcSizeOfPolygon(points)

            ' checkFieldsInSubscription is given the field's current working-boundary size and the
            ' area of the new polygon. A False result ends the import before anything is uploaded.
            If CoreSecurity.checkFieldsInSubscription(FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.workingBoundary).Size, boundaryArea) = False Then
                Exit Sub
            End If
        End If

        MapBuilder.UploadBoundary(customer, farm, field, points, boundaryType)
    End Sub

    ''' <summary>
    ''' Builds one ECValue per usable row and sends them all in a single EC job upload; if no row
    ''' qualifies, an empty list is still passed on.
    ''' </summary>
    Public Shared Sub ImportECData(template As CSVImportTemplate)
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        Dim ecvalues As New List(Of ECValue)
        For Each row As CSVRowString In CSVData.CSVDataString
            If template.LatitudeColumn < row.Values.Count And template.LongitudeColumn < row.Values.Count Then
                If template.ShallowColumn < row.Values.Count AndAlso template.DeepColumn < row.Values.Count AndAlso template.AltitudeColumn < row.Values.Count AndAlso (row.Values(template.ShallowColumn) <> "" And row.Values(template.DeepColumn) <> "" And row.Values(template.AltitudeColumn) <> "") Then
                    Dim newval As New ECValue
                    newval.Longitude = Convert.ToDouble(row.Values(template.LongitudeColumn))
                    newval.Latitutde = Convert.ToDouble(row.Values(template.LatitudeColumn))
                    newval.Shallow = Convert.ToDouble(row.Values(template.ShallowColumn))
                    newval.Deep = Convert.ToDouble(row.Values(template.DeepColumn))
                    newval.Altitude = Convert.ToDouble(row.Values(template.AltitudeColumn))
                    ecvalues.Add(newval)
                End If
            End If
        Next

        JobBuilder.UploadECDataJob(customer, farm, field, ecvalues)
    End Sub

    ''' <summary>
    ''' Writes the yield rows as a PWXML point-values file in the temp folder, uploads it to the
    ''' inbox, processes the inbox and then deletes the file. It reads the selection from
    ''' CustomerStore rather than from CustomerStoreAPI.
    ''' </summary>
    Public Shared Sub ImportYieldData(template As CSVImportTemplate)
        Dim xmlname As String = ""
        Dim xmlpathname As String = ""
        Dim currentCustomer As Customer = CustomerStore.GetState.selectedCustomer
        Dim currentFarm As Farm = CustomerStore.GetState.selectedFarm
        Dim currentField As Field = CustomerStore.GetState.selectedField
        Dim datahandler As New Alriria.Libraries.PWXML.Win32.PWXML
        With datahandler
            ' The header ties the file to the selected customer, farm and field. Part field,
            ' operator, subtype, implement and vehicle get -1 ids, and the start and end of the
            ' job are both stamped with the current time.
            .PWXMLHeader.CustomerId = currentCustomer.Guid.ToString
            .PWXMLHeader.CustomerName = currentCustomer.CompanyName
            .PWXMLHeader.FarmId = currentFarm.Guid
            .PWXMLHeader.FarmName = currentFarm.Name
            .PWXMLHeader.FieldId = currentField.Guid
            .PWXMLHeader.FieldName = currentField.Name
            .PWXMLHeader.PartFieldId = -1
            .PWXMLHeader.PartFieldName = ""
            .PWXMLHeader.OperatorId = -1
            .PWXMLHeader.OperatorName = "Import"
            .PWXMLHeader.OpSubtypeId = -1
            .PWXMLHeader.OpSubtypename = "Yield Values"
            .PWXMLHeader.ImplementId = -1
            .PWXMLHeader.ImplementName = ""
            .PWXMLHeader.VehicleId = -1
            .PWXMLHeader.VehicleName = ""
            .PWXMLHeader.Units = 1
            .PWXMLHeader.Country = 0
            .PWXMLHeader.StartOfJob = .ConvertNowToISODateandTime
            .PWXMLHeader.EndOfJob = .ConvertNowToISODateandTime
            .PWXMLHeader.JobSizeHa = 0
            .PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.POINTVALUES
            .PWXMLHeader.OpTypeName = "PointValues"
            ' The columns are added in a fixed order, so value indexes 0 to 3 below mean wetYield,
            ' dryYield, moisture and altitude, and every point gets all four.
            .AddPointValueColumn("wetYield")
            .AddPointValueColumn("dryYield")
            .AddPointValueColumn("moisture")
            .AddPointValueColumn("altitude")
            For Each row As CSVRowString In CSVData.CSVDataString
                If template.LatitudeColumn < row.Values.Count And template.LongitudeColumn < row.Values.Count Then
                    ' AddPointValuePoint takes longitude first. It returns the handle that
                    ' SetPointValueValue uses to fill that point's values.
                    Dim value As Long = .AddPointValuePoint(Convert.ToDouble(row.Values(template.LongitudeColumn)), Convert.ToDouble(row.Values(template.LatitudeColumn)))
                    ' A template column of 0 or less counts as unmapped and writes 0 for the
                    ' value. So CSV column 0 is never read as a yield value here, and these value
                    ' cells are not checked against the row length.
                    If template.WetYieldColumn > 0 Then
                        .SetPointValueValue(value, 0, Convert.ToDouble(row.Values(template.WetYieldColumn)))
                    Else
                        .SetPointValueValue(value, 0, 0)
                    End If
                    If template.DryYieldColumn > 0 Then
                        .SetPointValueValue(value, 1, Convert.ToDouble(row.Values(template.DryYieldColumn)))
                    Else
                        .SetPointValueValue(value, 1, 0)

                    End If
                    If template.MoistureColumn > 0 Then
                        .SetPointValueValue(value, 2, Convert.ToDouble(row.Values(template.MoistureColumn)))
                    Else
                        .SetPointValueValue(value, 2, 0)
                    End If
                    If template.AltitudeColumn > 0 Then
                        .SetPointValueValue(value, 3, Convert.ToDouble(row.Values(template.AltitudeColumn)))
                    Else
                        .SetPointValueValue(value, 3, 0)
                    End If


                End If
            Next

            ' The handler supplies the file name, which is joined to the temp folder, written, and
            ' uploaded under the same name. ProcessInbox then runs, and the temp file is deleted
            ' last, because the upload is given that path.
            xmlname = .CreateXMLFileNameOnly()
            xmlpathname = FileHelper.TempFolder & xmlname
            .WriteXMLDataToDisk(xmlpathname, "BBCore", True, "WT3")
            BBCoreWSHelper.UploadFileToInbox(xmlpathname, xmlname)
            BBCoreWSHelper.ProcessInbox(True)
            FileHelper.DeleteFile(xmlpathname)
        End With


    End Sub

    ''' <summary>
    ''' Creates only the sample job, with no point-value file.
    ''' </summary>
    Public Shared Sub ImportSampleJobs(template As CSVImportTemplate, excludePointsOutsideBoundary As Boolean, boundaryPolygon As GMapPolygon)
        ImportSampleJob(template, excludePointsOutsideBoundary, boundaryPolygon)
    End Sub

    ''' <summary>
    ''' Creates the sample job first, then writes a separate pH point-values file from the same CSV
    ''' rows.
    ''' </summary>
    Public Shared Sub ImportpHData(template As CSVImportTemplate, excludePointsOutsideBoundary As Boolean, boundaryPolygon As GMapPolygon)
        ImportSampleJob(template, excludePointsOutsideBoundary, boundaryPolygon)
        ImportpHPointValues(template)
    End Sub

    ''' <summary>
    ''' Creates the sample job first, then writes one point-values file holding whichever of P, K,
    ''' Mg and pH the template maps.
    ''' </summary>
    Public Shared Sub ImportPKData(template As CSVImportTemplate, excludePointsOutsideBoundary As Boolean, boundaryPolygon As GMapPolygon)
        ImportSampleJob(template, excludePointsOutsideBoundary, boundaryPolygon)
        ImportPKMgpHPointValues(template)
    End Sub

    ''' <summary>
    ''' Collects a SamplePointLatLng for each row that has coordinates, optionally dropping points
    ''' outside the boundary, and uploads them as a grid-based sample job. If a job comes back, it
    ''' is handed to the main view to be selected.
    ''' </summary>
    Private Shared Sub ImportSampleJob(template As CSVImportTemplate, excludePointsOutsideBoundary As Boolean, boundaryPolygon As GMapPolygon)

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        Dim points As New List(Of SamplePointLatLng)
        For Each row As CSVRowString In CSVData.CSVDataString
            If template.LatitudeColumn < row.Values.Count And template.LongitudeColumn < row.Values.Count Then

                Dim lat As Double = Convert.ToDouble(row.Values(template.LatitudeColumn))
                Dim lng As Double = Convert.ToDouble(row.Values(template.LongitudeColumn))
                ' A row without a sample-number column still gives a point, with an empty sample
                ' number.
                Dim sampleNumber As String = If(template.SampleNumber < row.Values.Count, row.Values(template.SampleNumber), "")

                ' Points are filtered only when a polygon is given and exclusion is requested.
                ' IsInside gets latitude first, and a point outside is left out of the job.
                If boundaryPolygon IsNot Nothing AndAlso excludePointsOutsideBoundary <> 0 AndAlso boundaryPolygon.IsInside(New GMap.NET.PointLatLng(lat, lng)) = False Then
                    Continue For
                End If

                ' SamplePointLatLng is built with longitude first, unlike the PointLatLng passed
                ' to IsInside just above.
                points.Add(New SamplePointLatLng(lng, lat, sampleNumber))

            End If

        Next

        Dim sampleJob As JobDTO = JobBuilder.UploadSampleJob(customer, farm, field, points, "Grid Based", Nothing, Nothing)
        ' A Nothing result leaves the main view's selection unchanged.
        If sampleJob IsNot Nothing Then
            frmMain.MainLayout1.mainView.SelectedJobAfterImport = sampleJob
        End If
    End Sub

    ''' <summary>
    ''' Writes only the nutrient columns the template maps, so value indexes are packed in P, K, Mg,
    ''' pH order. For example, with P and Mg mapped but not K or pH, P goes to index 0 and Mg to
    ''' index 1.
    ''' </summary>
    Private Shared Sub ImportPKMgpHPointValues(template As CSVImportTemplate)
        Dim xmlname As String = ""
        Dim xmlpathname As String = ""
        Dim currentCustomer As Customer = CustomerStore.GetState.selectedCustomer
        Dim currentFarm As Farm = CustomerStore.GetState.selectedFarm
        Dim currentField As Field = CustomerStore.GetState.selectedField
        Dim datahandler As New Alriria.Libraries.PWXML.Win32.PWXML
        With datahandler
            .PWXMLHeader.CustomerId = currentCustomer.Guid.ToString
            .PWXMLHeader.CustomerName = currentCustomer.CompanyName
            .PWXMLHeader.FarmId = currentFarm.Guid
            .PWXMLHeader.FarmName = currentFarm.Name
            .PWXMLHeader.FieldId = currentField.Guid
            .PWXMLHeader.FieldName = currentField.Name
            .PWXMLHeader.PartFieldId = -1
            .PWXMLHeader.PartFieldName = ""
            .PWXMLHeader.OperatorId = -1
            .PWXMLHeader.OperatorName = "Import"
            .PWXMLHeader.OpSubtypeId = -1
            .PWXMLHeader.OpSubtypename = "PK Values"
            .PWXMLHeader.ImplementId = -1
            .PWXMLHeader.ImplementName = ""
            .PWXMLHeader.VehicleId = -1
            .PWXMLHeader.VehicleName = ""
            .PWXMLHeader.Units = 1
            .PWXMLHeader.Country = 0
            .PWXMLHeader.StartOfJob = .ConvertNowToISODateandTime
            .PWXMLHeader.EndOfJob = .ConvertNowToISODateandTime
            .PWXMLHeader.JobSizeHa = 0
            .PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.POINTVALUES
            .PWXMLHeader.OpTypeName = "PointValues"

            ' These columns must be added under the same > 0 tests and in the same order as the
            ' values below, or a value would land under the wrong column name.
            If template.PColumn > 0 Then .AddPointValueColumn("P")
            If template.KColumn > 0 Then .AddPointValueColumn("K")
            If template.MgColumn > 0 Then .AddPointValueColumn("Mg")
            If template.pHColumn > 0 Then .AddPointValueColumn("pH")

            Dim index As Integer = 0
            For Each row As CSVRowString In CSVData.CSVDataString
                If template.LatitudeColumn < row.Values.Count And template.LongitudeColumn < row.Values.Count Then
                    Dim value As Long = .AddPointValuePoint(Convert.ToDouble(row.Values(template.LongitudeColumn)), Convert.ToDouble(row.Values(template.LatitudeColumn)))
                    ' index restarts at 0 for each point and moves on only past columns the
                    ' template maps.
                    index = 0

                    If template.PColumn > 0 Then
                        .SetPointValueValue(value, index, Convert.ToDouble(row.Values(template.PColumn)))
                        index += 1
                    End If

                    If template.KColumn > 0 Then
                        .SetPointValueValue(value, index, Convert.ToDouble(row.Values(template.KColumn)))
                        index += 1
                    End If

                    If template.MgColumn > 0 Then
                        .SetPointValueValue(value, index, Convert.ToDouble(row.Values(template.MgColumn)))
                        index += 1
                    End If

                    If template.pHColumn > 0 Then
                        .SetPointValueValue(value, index, Convert.ToDouble(row.Values(template.pHColumn)))
                        index += 1
                    End If
                End If
            Next

            xmlname = .CreateXMLFileNameOnly()
            xmlpathname = FileHelper.TempFolder & xmlname
            .WriteXMLDataToDisk(xmlpathname, "BBCore", True, "WT3")
            BBCoreWSHelper.UploadFileToInbox(xmlpathname, xmlname)
            BBCoreWSHelper.ProcessInbox(True)
            FileHelper.DeleteFile(xmlpathname)
        End With
    End Sub

    ''' <summary>
    ''' Writes a single pH column, so each point's pH value always goes to index 0.
    ''' </summary>
    Private Shared Sub ImportpHPointValues(template As CSVImportTemplate)
        Dim xmlname As String = ""
        Dim xmlpathname As String = ""
        Dim currentCustomer As Customer = CustomerStore.GetState.selectedCustomer
        Dim currentFarm As Farm = CustomerStore.GetState.selectedFarm
        Dim currentField As Field = CustomerStore.GetState.selectedField
        Dim datahandler As New Alriria.Libraries.PWXML.Win32.PWXML
        With datahandler
            .PWXMLHeader.CustomerId = currentCustomer.Guid.ToString
            .PWXMLHeader.CustomerName = currentCustomer.CompanyName
            .PWXMLHeader.FarmId = currentFarm.Guid
            .PWXMLHeader.FarmName = currentFarm.Name
            .PWXMLHeader.FieldId = currentField.Guid
            .PWXMLHeader.FieldName = currentField.Name
            .PWXMLHeader.PartFieldId = -1
            .PWXMLHeader.PartFieldName = ""
            .PWXMLHeader.OperatorId = -1
            .PWXMLHeader.OperatorName = "Import"
            .PWXMLHeader.OpSubtypeId = -1
            .PWXMLHeader.OpSubtypename = "pH Values"
            .PWXMLHeader.ImplementId = -1
            .PWXMLHeader.ImplementName = ""
            .PWXMLHeader.VehicleId = -1
            .PWXMLHeader.VehicleName = ""
            .PWXMLHeader.Units = 1
            .PWXMLHeader.Country = 0
            .PWXMLHeader.StartOfJob = .ConvertNowToISODateandTime
            .PWXMLHeader.EndOfJob = .ConvertNowToISODateandTime
            .PWXMLHeader.JobSizeHa = 0
            .PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.POINTVALUES
            .PWXMLHeader.OpTypeName = "PointValues"
            .AddPointValueColumn("pH")

            For Each row As CSVRowString In CSVData.CSVDataString
                If template.LatitudeColumn < row.Values.Count And template.LongitudeColumn < row.Values.Count Then
                    Dim value As Long = .AddPointValuePoint(Convert.ToDouble(row.Values(template.LongitudeColumn)), Convert.ToDouble(row.Values(template.LatitudeColumn)))
                    .SetPointValueValue(value, 0, Convert.ToDouble(row.Values(template.pHColumn)))
                End If
            Next

            xmlname = .CreateXMLFileNameOnly()
            xmlpathname = FileHelper.TempFolder & xmlname
            .WriteXMLDataToDisk(xmlpathname, "BBCore", True, "WT3")
            BBCoreWSHelper.UploadFileToInbox(xmlpathname, xmlname)
            BBCoreWSHelper.ProcessInbox(True)
            FileHelper.DeleteFile(xmlpathname)
        End With
    End Sub

End Class
