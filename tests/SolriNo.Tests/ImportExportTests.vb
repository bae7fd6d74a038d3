Imports System.IO
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The import and export jobs of the Data Exchange tab, each from its ImportView / ExportView tile
''' through the wizard pages to what the server stored or the files written.
''' </summary>
Public Class ImportExportTests

    ''' <summary>
    ''' Opens the main window for a new signed-in user (continue as) and selects a new farm, with
    ''' one field when a name is given.
    ''' </summary>
    Private Shared Function OpenMainWithFarm(ByRef customer As CustomerDTO, ByRef farm As FarmDTO, Optional fieldName As String = Nothing) As frmMain
        ' SignIn creates a new user, and the first of its teams owns the records.
        Dim who = SignIn()
        Dim team = who.Teams.First()
        customer = BlackBoxAPI.customerControllerApi.AddCustomer(team.Id, New NewCustomerDTO() With {.Name = "Exchange Farms Ltd"})
        farm = BlackBoxAPI.farmControllerApi.AddFarm(team.Id, customer.Id, New NewFarmDTO(name:="Vale Farm", defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES))
        ' When a field is wanted, it is added with area 0.
        If fieldName IsNot Nothing Then BlackBoxAPI.fieldControllerApi.AddField(team.Id, farm.Id, FieldHandler.BuildNewFieldDTO(fieldName, 0))
        ' The farm is fetched again so the one passed to selectFarmNode carries the new field.
        farm = BlackBoxAPI.farmControllerApi.GetFarmById(team.Id, farm.Id)
        ' The window is opened only after the records exist, so its customer tree already holds
        ' them and needs no Refresh, unlike Fields.OpenFarm.
        Dim main = BackEnd.OpenMain()
        Dim view = main.MainLayout1.mainView.CustomerView
        ' Expanding the customer node brings up its farm nodes before selectFarmNode looks for
        ' one. DoEvents lets the tree handle each step.
        view.TreeCustomerList.Nodes.Find(customer.Id, False).First().Expand()
        Application.DoEvents()
        view.selectFarmNode(customer, farm)
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>A GeoJSON land-parcel feature of a 100 m square near 52N.</summary>
    Private Shared Function Parcel(sbi As String, sheet As String, parcelId As String, lon As Double) As String
        ' 100 m in degrees near 52N, the same factors as Fields.
        Dim dLat = 100 / 111250.0, dLon = 100 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        ' The invariant culture keeps '.' as the decimal point in the JSON. The ring runs SW, SE,
        ' NE, NW and repeats the first corner to close. For lon -1.0, the east edge is ≈ -0.99854.
        Dim ring = String.Format(Globalization.CultureInfo.InvariantCulture, "[[{0},52],[{1},52],[{1},{2}],[{0},{2}],[{0},52]]", lon, lon + dLon, 52 + dLat)
        ' The tests vary area and cover class by replacing these exact substrings, so their text
        ' must not change.
        Return "{""type"":""Feature"",""geometry"":{""type"":""Polygon"",""coordinates"":[" & ring & "]},""properties"":{""SBI"":""" & sbi &
            """,""SHEET_ID"":""" & sheet & """,""PARCEL_ID"":""" & parcelId & """,""AREA_HA"":1.0,""LAND_COVER_CLASS_CODE"":110,""DESCRIPTION"":""Arable Land""}}"
    End Function

    <Fact>
    Public Sub RpaImportCreatesFieldsWithBoundariesForTheSbi()
        ' The parcels file in the server data folder holds two parcels for SBI 106123456, 0.01°
        ' apart so they do not overlap, and one for another SBI that must not be counted.
        File.WriteAllText(Path.Combine(Server.DataFolder, "rpa_parcels.json"), "{""type"":""FeatureCollection"",""features"":[" &
            Parcel("106123456", "SP1234", "5511", -1.0) & "," & Parcel("106123456", "SP1234", "6622", -0.99) & "," & Parcel("999", "SK1", "1", -2.0) & "]}")
        Dim customer As CustomerDTO = Nothing, farm As FarmDTO = Nothing
        Dim main = OpenMainWithFarm(customer, farm)
        Try
            main.MainLayout1.mainView.tabMain.SelectedTab = main.MainLayout1.mainView.tabDataExchange
            Application.DoEvents()
            DataExchangeTests.ClickTile(New ImportView().RPAButton)
            Dim wizard = main.MainLayout1.mainView.DataExchangeLayout.wizardView
            Dim licence = wizard.FormPanel.Controls.OfType(Of RPALicenseForm)().Single()
            ' Next stays disabled until the SBI is checked and the boxes below are ticked.
            Assert.False(wizard.NextButton.Enabled)
            licence.SBINumber.Text = "106123456"
            licence.CheckSBIButton.PerformClick()
            ' Only two of the three features carry this SBI.
            Assert.StartsWith("2 land parcels", licence.StatusLabel.Text)
            licence.AllFieldsAsRPAMapReferenceCheckBox.Checked = True
            licence.AcceptTermsCheckBox.Checked = True
            Assert.True(wizard.NextButton.Enabled)
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Assert.Single(wizard.Controls.OfType(Of RPAMapForm)())

            Dim messages As New List(Of String)
            ' The message box is answered OK and its text captured, so the import finishes without
            ' a user.
            AnswerMessageBox(DialogResult.OK, messages)
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Assert.Contains("2 new fields", messages.Single())

            Dim teamId = CoreSecurity.LoggedInUserContext.Teams.First().Id
            Dim fields = BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(teamId, farm.Id)
            ' Each new field is named by sheet and parcel id joined by a space.
            Assert.Equal({"SP1234 5511", "SP1234 6622"}, fields.Select(Function(f) f.Name).OrderBy(Function(n) n))
            For Each field In fields
                Dim maps = BlackBoxAPI.mapControllerApi.GetMapsByFieldId(teamId, field.Id)
                ' Each imported field carries exactly one map, its field boundary.
                Assert.Equal(MapDTO.MapTypeEnum.FieldBoundary, maps.Single().MapType.Value)
            Next
        Finally
            ' The window is disposed even when an assertion fails.
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RpaRequestFiltersBySbiAndCategoryAndNamesTheLargerOfTwinParcels()
        ' twin shares sheet and parcel "SP1 10" with the first parcel but is 2.5 ha. grass is
        ' cover class 130 rather than 110.
        Dim twin = Parcel("200300", "SP1", "10", -1.0).Replace("""AREA_HA"":1.0", """AREA_HA"":2.5")
        Dim grass = Parcel("200300", "SP1", "20", -1.01).Replace("""LAND_COVER_CLASS_CODE"":110", """LAND_COVER_CLASS_CODE"":130")
        File.WriteAllText(Path.Combine(Server.DataFolder, "rpa_parcels.json"), "{""type"":""FeatureCollection"",""features"":[" &
            Parcel("200300", "SP1", "10", -1.02) & "," & twin & "," & grass & "," & Parcel("555", "SK1", "1", -2.0) & "]}")

        ' With no class filter, all three parcels of SBI 200300 come back; an SBI with no parcels
        ' gives an empty list.
        Assert.Equal(3, RPAWSHelper.RPARequest("200300").Count)
        Assert.Empty(RPAWSHelper.RPARequest("123"))

        ' Filtering on class 110 drops the grass parcel and leaves the two twins.
        Dim arable = RPAWSHelper.RPARequest("200300", New List(Of Integer) From {110}, True)
        Assert.Equal(2, arable.Count)
        ' Both parcels carry reference "SP1 10": only the larger one keeps the name and is imported.
        Dim kept = arable.Single(Function(b) b.import)
        Assert.Equal("SP1 10", kept.bbFieldName)
        Assert.Equal(2.5, kept.fieldArea)
        ' The smaller twin is left with an empty name.
        Assert.Equal("", arable.Single(Function(b) Not b.import).bbFieldName)
    End Sub

    <Fact>
    Public Sub RpaRequestLeavesOutAParcelWithNoCoverClassAndNamesOneOfTwinParcelsOfEqualArea()
        ' Removing the leading comma along with the pair keeps the properties valid JSON.
        Dim unclassed = Parcel("200400", "SP2", "30", -1.03).Replace(",""LAND_COVER_CLASS_CODE"":110", "")
        File.WriteAllText(Path.Combine(Server.DataFolder, "rpa_parcels.json"), "{""type"":""FeatureCollection"",""features"":[" &
            Parcel("200400", "SP2", "20", -1.02) & "," & unclassed & "," & Parcel("200400", "SP2", "40", -1.04) & "," & Parcel("200400", "SP2", "40", -1.05) & "]}")

        ' The parcel with no land-cover class is not arable; of the two "SP2 40" parcels of equal area, one keeps the name.
        Dim arable = RPAWSHelper.RPARequest("200400", New List(Of Integer) From {110}, True)
        ' Results follow file order without the unclassed parcel: SP2 20, then the two SP2 40
        ' parcels, where the first keeps the name and the second gets "".
        Assert.Equal({"SP2 20", "SP2 40", ""}, arable.Select(Function(b) b.bbFieldName))
    End Sub

End Class
