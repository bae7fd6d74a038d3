Imports System.IO
Imports SolriNo

''' <summary>
''' Devices and the BlackBox sync (SOAP side of the stand-in) through the program's own helpers.
''' </summary>
Public Class DeviceAndSyncTests

    ''' <summary>Signs a new paid user in (its subscription ended afterwards when unpaid is asked for) and opens the SOAP session for that user.</summary>
    Private Shared Sub SignInSoap(Optional paid As Boolean = True)
        ' SignIn creates the user on the server first, and only then is its company's subscription
        ' ended, so an unpaid account still has a user to log in with.
        Dim who = SignIn()
        If Not paid Then Server.SetUnpaid(who.Company.Id)
        ' Logging out drops any SOAP session left from an earlier test. Clearing the cached device
        ' list lets the tests use Devices.Single() on this user's devices alone. GetCompanyId then
        ' opens the session, and its result is not used.
        BBCoreWSHelper.LogOut()
        CustomerData.Devices.Clear()
        BBCoreWSHelper.GetCompanyId()
    End Sub

    ''' <summary>A customer, farm and field filed through the recording service; returns the field.</summary>
    Private Shared Function NewField() As Field
        ' Each level is filed under the guid the level above returned, so the three calls must run
        ' in this order. The Field built from the result carries only the name and the field guid
        ' the service gave back.
        Dim customer = CustomerInfoWS.AddCustomerWithExternalId("Vale Farms", "C1")
        Dim farm = FarmInfoWS.AddFarmWithExternalId(customer.data.CustomerGuid, "Vale Farm", "F1")
        Dim field = FieldInfoWS.AddFieldWithExternalId(farm.data.FarmGuid, "Top Field", "L1")
        Return New Field With {.Name = "Top Field", .Guid = field.data.FieldGuid}
    End Function

    <Fact>
    Public Sub SyncRoundUploadsCompletedJobsAndDownloadsTheDevicesFiles()
        SignInSoap()
        ' The new device reaches CustomerData.Devices only after UpdateListOfDevices refreshes the
        ' list, and Single() holds because SignInSoap cleared the list.
        BBCoreWSHelper.AddDevice("Sprayer", 1, 0, 0)
        BBCoreWSHelper.UpdateListOfDevices()
        Dim deviceGuid = CustomerData.Devices.Single().Guid
        Dim plan = Path.Combine(TempFolder("card"), "plan1.xml")
        File.WriteAllText(plan, "<PWXML><Plan/></PWXML>")
        ' The plan goes into the device's planned folder on the service, so the download step has
        ' a file to bring back to the card.
        BBCoreWSHelper.UploadFileToDeviceFolder(plan, "plan1.xml", "planned", deviceGuid)

        Dim card = TempFolder("card") & Path.DirectorySeparatorChar
        ' PrepareCard has to create the pwxml/completed folder on the card, because the write on
        ' the next line fails if that folder is missing. The job names the device guid, and the
        ' completed-list check at the end depends on that.
        Assert.True(frmPrepareCard.PrepareCard(card, deviceGuid))
        File.WriteAllText(card & "pwxml" & Path.DirectorySeparatorChar & "completed" & Path.DirectorySeparatorChar & "job1.xml", "<PWXML><Device>" & deviceGuid & "</Device></PWXML>")

        ' The steps of frmSyncBB's Start Sync, with the card folder as the device's drive.
        WebSync.UploadBlackBoxData(card, New Label, New ProgressBar)
        ' The text records are uploaded after the XML jobs. Each helper gets fresh labels and
        ' progress bars to report into.
        WebSync.UploadBlackBoxTxtData(card, New Label, New ProgressBar)
        ' ProcessInbox files what the uploads put on the service before the download fetches the
        ' device's planned files; swapping these steps would leave the completed list empty.
        BBCoreWSHelper.ProcessInbox(False)
        WebSync.DownloadBBData(card, deviceGuid, New Label, New ProgressBar, New Label, New ProgressBar, New Label, New ProgressBar, New Label, New ProgressBar)

        ' Both directions of the round trip are checked: the card's job is listed as completed for
        ' the device, and the uploaded plan comes back unchanged to the card's planned folder
        ' beside a definitions file.
        Assert.Equal({"job1.xml"}, BBCoreWSHelper.GetListOfFilesCompleted(deviceGuid))
        Assert.Equal({"plan1.xml"}, BBCoreWSHelper.GetListOfFilesPlanned(deviceGuid))
        Assert.Equal("<PWXML><Plan/></PWXML>", File.ReadAllText(card & "pwxml" & Path.DirectorySeparatorChar & "planned" & Path.DirectorySeparatorChar & "plan1.xml"))
        Assert.Contains("PWXMLDefs", File.ReadAllText(card & "pwxml" & Path.DirectorySeparatorChar & "pwxmldefs.xml"))
    End Sub

    <Fact>
    Public Sub FieldInfoIsAddedAndReadBackAndASecondAddKeepsTheFirst()
        SignInSoap()
        Dim field = NewField()
        ' Any soil type and texture will do; First and Last only need both lists to be non-empty.
        Dim soilType = SoilWS.GetSoilTypes().First()
        Dim soilTexture = SoilWS.GetSoilTextures().Last()
        Dim reference As New FieldInfoReference With {.Reference = "SK1234", .Latitude = 52.1, .Longitude = -1.2}
        FieldInfoWS.AddFieldInfoWithoutCurrentFieldUpdate(field, reference, 4.5, soilType, soilTexture)
        ' A second add for the same field, with another reference and size, returns the stored
        ' record. Its reference is still the first one, so an existing entry is kept rather than
        ' overwritten.
        Dim again As FieldInfo = FieldInfoWS.AddFieldInfoWithoutCurrentFieldUpdate(field, New FieldInfoReference With {.Reference = "XX"}, 1, soilType, soilTexture)

        ' The read goes by field guid, and its data holds the reference and the soil type and
        ' texture ids, which are compared with the ones added first.
        Dim read = FieldInfoWS.GetFieldInfoByFieldGuid(field.Guid)
        Assert.Equal("SK1234", read.data.FieldRef)
        Assert.Equal(soilType.id, read.data.fkSoilTypeId)
        Assert.Equal(soilTexture.id, read.data.fkSoilTextureId)
        Assert.Equal("SK1234", again.fieldReference.Reference)
    End Sub

    <Fact>
    Public Sub ServiceStatusesOtherThanSuccessAreRefused()
        SignInSoap()
        ' A fresh random guid names no field. The read reports NOT_FOUND in err instead of
        ' throwing, while an edit on the same unknown field raises InvalidOperationException.
        Dim unknown = Guid.NewGuid().ToString()
        ' NOT_FOUND is an answer where the caller asks for it, and refused otherwise.
        Assert.Equal(RecordingWS.WebServiceHelperEnum.NOT_FOUND, FieldInfoWS.GetFieldInfoByFieldGuid(unknown).err)
        Dim reference As New FieldInfoReference With {.Reference = "R"}
        Dim soil As New SoilType With {.guid = Guid.Empty}
        Dim texture As New SoilTexture With {.guid = Guid.Empty}
        Assert.Throws(Of InvalidOperationException)(Sub() FieldInfoWS.EditFieldInfoWithoutCurrentFieldUpdate(New Field With {.Guid = unknown}, reference, 1, soil, texture))
        Assert.Throws(Of Net.WebException)(Sub() WebService.checkResponse(Nothing))
    End Sub

    <Fact>
    Public Sub PhSummaryRecordIsAddedAndListedForTheFarmReport()
        SignInSoap()
        Dim field = NewField()
        BBCoreWSHelper.AddSampleJob("", "", field.Guid, "", "", "", "")
        BBCoreWSHelper.GetSoiLSamplePlansByStatusAndField(field.Guid)
        ' AddSampleJob with empty strings still creates a job for the field. Reading the plans by
        ' field fills CustomerData.SamplePlans, and its single entry gives the JobId the summary
        ' record is filed under.
        Dim sampleJob = CustomerData.SamplePlans.Single()
        BBCoreWSHelper.AddPHSummaryRecord(sampleJob.JobId, "ph1.xml", "lime1.xml", 4.5, Date.Today, "Ground Limestone", 6.5, 5.6, 7.1, 6.2, 10.5, "lime2.xml", 3.25)

        Dim report = pHReportingWS.GetFarmpHDetailReportRecordsByFieldGUIDs(New List(Of String) From {field.Guid}).Single()
        Assert.Equal("ph1.xml", report.pHMapFilename)
        Assert.Equal("lime2.xml", report.Lime2Filename)
        Assert.Equal("Ground Limestone", report.LimeProduct)
        ' AveragepH is compared to 6.2, the last of the four pH values passed, to three decimal
        ' places.
        Assert.Equal(6.2, report.AveragepH, 3)
    End Sub

    <Fact>
    Public Sub LimeProductEditKeepsItsRangesAndColours()
        SignInSoap()
        Assert.True(BBCoreWSHelper.AddLimeProduct("Ground Limestone", 1.5, 6.5, 0, 10, New List(Of LimeProductsRange)))
        BBCoreWSHelper.GetListOfLimeProducts()
        ' The list can hold an entry with Id -1, so Single filters it out to reach the product
        ' just added.
        Dim product = LimeProducts.LimeProductList.Single(Function(p) p.Id <> -1)
        Dim ranges As New List(Of LimeProductsRange) From {New LimeProductsRange(5.0, 5.5, 4.0, "#FF0000"), New LimeProductsRange(5.5, 6.0, 2.5, "#00FF00")}
        ' The product was added with no ranges; the edit supplies two ranges, each with a rate and
        ' a colour.
        BBCoreWSHelper.EditLimeProduct(product.Id, "Ground Limestone", 1.5, 6.5, 0, 10, ranges, True)

        BBCoreWSHelper.GetListOfLimeProducts()
        Dim range = LimeProducts.LimeProductList.Single(Function(p) p.Id <> -1).RangeList
        ' After the edit and a fresh read, lower, higher and rate come back in the order they were
        ' given, and the second range keeps its own colour.
        Assert.Equal({5.0, 5.5}, range.Select(Function(r) r.Lower))
        Assert.Equal({5.5, 6.0}, range.Select(Function(r) r.Higher))
        Assert.Equal({4.0, 2.5}, range.Select(Function(r) r.Rate))
        Assert.Equal("#00FF00", range(1).Colour)
    End Sub

    <Fact>
    Public Sub AnExpiredAccountSignsInToTheServiceButIsMarkedExpired()
        SignInSoap(paid:=False)
        ' The flag is reset before Login, so a True afterwards can only come from this login
        ' seeing the ended subscription.
        BBCoreWSHelper.AccountExpired = False
        Assert.NotEqual("", BBCoreWSHelper.Login())
        Assert.True(BBCoreWSHelper.AccountExpired)
        ' No modules, so no FieldNote licences.
        Assert.Equal(0L, BBCoreWSHelper.GetMaxNumberOfFieldNoteLicenses())
    End Sub

End Class
