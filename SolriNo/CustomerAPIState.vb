' Holds one snapshot of the selected customer, farm and field together with data-share details.
' Customer and farm each sit in a wrapper object paired with their own share info and are exposed
' through pass-through properties, while the field is a plain public member. getSelectedType
' reports the deepest level that is set, testing from field upward.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class CustomerAPIState
    ''' <summary>
    ''' Both wrappers are created up front so the property setters can write into them without a
    ''' Nothing check.
    ''' </summary>
    Private _selectedCustomerWithDataShare As New CustomerWithDataShareInfo
    Private _selectedFarmWithDataShare As New FarmWithDataShareInfo

    Public Property selectedCustomer As CustomerDTO
        Get
            Return _selectedCustomerWithDataShare.customer
        End Get
        Set(value As CustomerDTO)
            _selectedCustomerWithDataShare.customer = value
        End Set
    End Property

    Public Property selectedCustomerDataShareInfo As FarmDataShareDTO
        Get
            Return _selectedCustomerWithDataShare.dataShareInfo
        End Get
        Set(value As FarmDataShareDTO)
            _selectedCustomerWithDataShare.dataShareInfo = value
        End Set
    End Property


    Public Property selectedFarm As FarmDTO
        Get
            Return _selectedFarmWithDataShare.farm
        End Get
        Set(value As FarmDTO)
            _selectedFarmWithDataShare.farm = value
        End Set
    End Property

    Public Property selectedFarmDataShareInfo As FarmDataShareDTO
        Get
            Return _selectedFarmWithDataShare.dataShareInfo
        End Get
        Set(value As FarmDataShareDTO)
            _selectedFarmWithDataShare.dataShareInfo = value
        End Set
    End Property

    Public selectedField As FieldDTO

    ''' <summary>
    ''' Used for a customer-only selection: the share info goes to the customer wrapper and the farm
    ''' wrapper stays empty.
    ''' </summary>
    Public Sub New(customer As CustomerDTO, farmShareInfo As FarmDataShareDTO)
        Me.selectedCustomer = customer
        Me.selectedCustomerDataShareInfo = farmShareInfo
    End Sub

    ''' <summary>
    ''' Here the share info is stored on the farm side, and the customer share info stays Nothing.
    ''' </summary>
    Public Sub New(customer As CustomerDTO, farm As FarmDTO, farmDataShareInfo As FarmDataShareDTO)
        Me.selectedCustomer = customer
        Me.selectedFarm = farm
        Me.selectedFarmDataShareInfo = farmDataShareInfo
    End Sub

    Public Sub New(customer As CustomerDTO, farm As FarmDTO, farmDataShareInfo As FarmDataShareDTO, field As FieldDTO)
        Me.selectedCustomer = customer
        Me.selectedFarm = farm
        Me.selectedFarmDataShareInfo = farmDataShareInfo
        Me.selectedField = field
    End Sub

    ''' <summary>
    ''' A field counts only if the customer and farm are also set. For example, a customer and a
    ''' field with no farm reports CUSTOMER.
    ''' </summary>
    Public Function getSelectedType() As CustomerSelectedAPIType

        If selectedCustomer IsNot Nothing AndAlso selectedFarm IsNot Nothing AndAlso selectedField IsNot Nothing Then
            Return CustomerSelectedAPIType.FIELD
        ElseIf selectedCustomer IsNot Nothing AndAlso selectedFarm IsNot Nothing Then
            Return CustomerSelectedAPIType.FARM
        ElseIf selectedCustomer IsNot Nothing Then
            Return CustomerSelectedAPIType.CUSTOMER
        End If

        Return CustomerSelectedAPIType.NONE

    End Function
End Class
