Imports System.IO
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' What a test opened for a field: its records, the main window and, where made, the field's
''' sample plan and analysis template.
''' </summary>
Public Class FieldContext
    Public Team As TeamDTO
    Public Customer As CustomerDTO
    Public Farm As FarmDTO
    Public Field As FieldDTO
    Public Main As frmMain
    Public Plan As JobDTO
    Public Template As SoilAnalysisTemplateDTO
End Class

''' <summary>
''' Field set-up shared by the tests: distances near 52N, the 100 m square field and test folders.
''' </summary>
Public Module Fields

    ' Metres to degrees near 52N.
    Public ReadOnly DLat As Double = 1 / 111250.0
    Public ReadOnly DLon As Double = 1 / (111320.0 * Math.Cos(52 * Math.PI / 180))

    ''' <summary>A 100 m square with its south-west corner at 52N, 1W.</summary>
    Public Function Square() As List(Of GMap.NET.PointLatLng)
        Return New List(Of GMap.NET.PointLatLng) From {
            New GMap.NET.PointLatLng(52.0, -1.0), New GMap.NET.PointLatLng(52.0, -1.0 + 100 * DLon),
            New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0 + 100 * DLon), New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0)}
    End Function

    ''' <summary>
    ''' Signs a new paid user in, shows the main window, adds a customer, a farm (in hectares, with
    ''' the postcode given as Add Farm sends it) and a field as the user does once the window is up,
    ''' shows them with the tree's Refresh and selects the farm.
    ''' </summary>
    Public Function OpenFarm(Of T As {FieldContext, New})(customerName As String, farmName As String, fieldName As String, area As Double, Optional postCode As String = Nothing) As T
        Dim c As New T With {.Team = SignIn().Teams.First()}
        c.Main = BackEnd.OpenMain()
        c.Customer = BlackBoxAPI.customerControllerApi.AddCustomer(c.Team.Id, New NewCustomerDTO() With {.Name = customerName})
        c.Farm = BlackBoxAPI.farmControllerApi.AddFarm(c.Team.Id, c.Customer.Id, New NewFarmDTO(name:=farmName, defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES,
            address:=If(postCode Is Nothing, Nothing, New NewAddressDTO("", "", "", "", "", Nothing, postCode))))
        c.Field = BlackBoxAPI.fieldControllerApi.AddField(c.Team.Id, c.Farm.Id, FieldHandler.BuildNewFieldDTO(fieldName, area))
        c.Farm = BlackBoxAPI.farmControllerApi.GetFarmById(c.Team.Id, c.Farm.Id)
        Dim tree = c.Main.MainLayout1.mainView.CustomerView
        tree.RefreshButton.PerformClick()
        Application.DoEvents()
        tree.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First().Expand()
        Application.DoEvents()
        tree.selectFarmNode(c.Customer, c.Farm)
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>A new empty folder under the temp folder, its name starting with the prefix.</summary>
    Public Function TempFolder(Optional prefix As String = "test") As String
        Dim folder = Path.Combine(Path.GetTempPath(), prefix & "_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Module
