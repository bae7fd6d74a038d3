' Wraps the BlackBoxCore web service in shared methods that sign in with the saved Settings
' credentials, call the service and load its text replies into CustomerData lists. Each call runs
' inside ConnectionErrorUtil.withConnection. All calls share one service proxy, the API key and
' the session token in UserGuid. Login, and any Update/Get method that finds UserGuid empty, fills
' the token first. The Add, Edit and Delete methods send UserGuid as it stands, so they need a
' sign-in to have happened already. The list replies are comma-separated text, either
' count-prefixed or split into records by "¬" or ";", and a running index j walks the values.
Imports SolriNo.BBCoreWS
Imports System.Data.SqlTypes
Imports Rtf
Imports Alriria.CoreSamples
Imports System.Linq
Imports System.Runtime.InteropServices
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBox.Client
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Alriria.Utility

Partial Public Class BBCoreWSHelper
  ''' <summary>
  ''' One proxy is built when the class is first used, and every method here shares it.
  ''' </summary>
  Public Shared BlackBoxCoreWebService As BlackBoxCore = EndPoints.GetBlackBoxCoreService()
  ''' <summary>
  ''' Sent as the first argument of every service call.
  ''' </summary>
  Public Shared APIKey As String = "00000000-0000-0000-0000-000000000000"
  ''' <summary>
  ''' Session token returned by LoginNew. An empty string is the signed-out state, and it makes the
  ''' Update/Get methods call LoginNew again before they ask for data.
  ''' </summary>
  Public Shared UserGuid As String = ""
  Public Shared CurrentUser As String = ""
    ''' <summary>
    ''' Login sets it from the expired flag, and GetModulesUnlocked forces it to True when the
    ''' module check comes back empty.
    ''' </summary>
    Public Shared AccountExpired As Boolean = False
    ''' <summary>
    ''' Parsed copy of the token, cached only by UserGuidCheck. It is filled separately from
    ''' UserGuid, though LogOut clears both.
    ''' </summary>
    Private Shared UserGuidAsGuid As Guid

    ''' <summary>
    ''' Passed to every LoginNew call. Login copies it into AccountExpired once a token comes back.
    ''' </summary>
    Private Shared expired As Boolean
    Private Shared badapi As Boolean

    ''' <summary>
    ''' Returns the cached Guid when one is held; otherwise it signs in once and caches the parsed
    ''' token. With no As clause the result is typed Object, so callers get a boxed Guid.
    ''' </summary>
    Friend Shared Function UserGuidCheck()

        Return ConnectionErrorUtil.withConnection(
             Function()
                 If Not UserGuidAsGuid.Equals(Guid.Empty) Then
                     Return UserGuidAsGuid
                 End If
                 Dim newGuid = Guid.Empty
                 ' LoginNew returns the token as text. TryParse rejects an empty or malformed
                 ' reply, which raises DataException inside the wrapper and caches nothing, so the
                 ' next call tries again.
                 If Not Guid.TryParse(BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi), newGuid) Then
                     Throw New DataException
                 End If
                 UserGuidAsGuid = newGuid
                 Return UserGuidAsGuid
             End Function)

    End Function

    ''' <summary>
    ''' This clears the Guid cache, UserGuid and CurrentUser, so methods that test UserGuid no
    ''' longer treat the session as signed in. AccountExpired keeps its value.
    ''' </summary>
    Public Shared Sub LogOut()
        UserGuidAsGuid = Guid.Empty
        UserGuid = ""
        CurrentUser = ""
    End Sub


  Private Shared Function ConvertStringToDouble(val As String) As Double
    If val = "" Then
      Return 0
    Else
      Return Convert.ToDouble(val)
    End If
  End Function
  ''' <summary>
  ''' Only the exact, case-sensitive text "True" gives True; "true", "1" and "" all give False.
  ''' </summary>
  Private Shared Function ConvertStringToBoolean(val As String) As Boolean
    If val = "True" Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Reachability check that signs in with fixed test credentials and ignores the reply, so even a
  ''' refused login returns True. Only an exception thrown by the call returns False.
  ''' </summary>
  Public Shared Function TestInternet() As Boolean
    Try
      BlackBoxCoreWebService.Login(APIKey, "test", "test")
    Catch ex As Exception
      Return False
    End Try
    Return True
  End Function
  ''' <summary>
  ''' Checks the given credentials without touching UserGuid, CurrentUser or AccountExpired, and
  ''' returns the service's Login reply unchanged.
  ''' </summary>
  Public Shared Function Testlogin(username As String, password As String) As Boolean
    Return ConnectionErrorUtil.withConnection(
        Function()
          Return BlackBoxCoreWebService.Login(APIKey, username, password)
        End Function)

  End Function


  ''' <summary>
  ''' Full sign-in with the Settings credentials. On a non-empty token it stores the expired flag,
  ''' the token and the user name, then runs GetModulesUnlocked, which may set AccountExpired to
  ''' True. It returns the token. An empty reply leaves all shared state as it was and returns "".
  ''' </summary>
  Public Shared Function Login() As String
    Return ConnectionErrorUtil.withConnection(
       Function()
         Dim ret As String = ""
         ret = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
         If ret <> "" Then
             AccountExpired = expired
             UserGuid = ret
             CurrentUser = Settings.username
             ' Its Boolean result is ignored here; the call matters for its effect on
             ' AccountExpired. UserGuid is already set, so it does not sign in a second time.
             GetModulesUnlocked()
             Return UserGuid
         End If
         Return ""
       End Function)
  End Function



  ''' <summary>
  ''' Passes the name and new password straight to the service and returns its reply. No session
  ''' token is sent.
  ''' </summary>
  Public Shared Function ChangePassword(Username As String, NewPassword As String) As String
    Return ConnectionErrorUtil.withConnection(
       Function()
              Return BlackBoxCoreWebService.ChangePassword(APIKey, Username, NewPassword)
       End Function)
  End Function
  ''' <summary>
  ''' Signs in lazily if needed, then treats any non-empty module reply as unlocked. An empty reply
  ''' sets AccountExpired and returns False. Having no token at all also returns False, but
  ''' AccountExpired keeps its value.
  ''' </summary>
  Public Shared Function GetModulesUnlocked() As Boolean
    Return ConnectionErrorUtil.withConnection(
          Function()
            ' The lazy sign-in shared by the Update/Get methods stores only the token. Unlike
            ' Login, it leaves CurrentUser and AccountExpired unset.
            If UserGuid = "" Then
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If
            If UserGuid <> "" Then
                If BlackBoxCoreWebService.CheckModulesUnlocked(APIKey, UserGuid) <> "" Then
                    Return True
                Else
                    AccountExpired = True
                End If
            End If
            Return False
          End Function)
  End Function
  ''' <summary>
  ''' Returns the service's licence count, or -1 when no token could be obtained.
  ''' </summary>
  Public Shared Function GetMaxNumberOfFieldNoteLicenses() As Int64
    Return ConnectionErrorUtil.withConnection(
           Function()
               If UserGuid = "" Then
                   UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
               End If
               If UserGuid <> "" Then
                   Return BlackBoxCoreWebService.GetMaxNumberOfFieldNoteLicenses(APIKey, UserGuid)
               End If
             Return -1
           End Function)
  End Function

  ''' <summary>
  ''' Besides returning the id, it stores it in Settings.CompanyId. A result of -1 means no token,
  ''' and Settings.CompanyId is then left untouched.
  ''' </summary>
  Public Shared Function GetCompanyId() As Int64
    Return ConnectionErrorUtil.withConnection(
      Function()
          If UserGuid = "" Then
              UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
          End If
          If UserGuid <> "" Then
                    Settings.CompanyId = BlackBoxCoreWebService.GetCompanyIdFromUserGuid(APIKey, UserGuid)
                    Return Settings.CompanyId
                End If
                Return -1
          End Function)
  End Function

  ''' <summary>
  ''' Sends only the API key and the two texts, so it works before any sign-in.
  ''' </summary>
  Public Shared Function AddLicenseLog(WebSiteAddress As String, OtherData As String) As Boolean
    Return ConnectionErrorUtil.withConnection(
        Function()
          Return BlackBoxCoreWebService.AddLicensingLogWithExpired(APIKey, WebSiteAddress, OtherData)
        End Function)

  End Function
  ''' <summary>
  ''' Parses one count-prefixed reply in which farms and fields nest after each customer. A customer
  ''' record is guid, name, latitude, longitude, and the value read into CustomerLongitude also sets
  ''' how many farm records follow. A farm record is guid, name, latitude, longitude, with
  ''' FarmLongitude setting the number of field records. A field record is guid, name, boundary id.
  ''' Example: "1,c1,Acme,5,1,f1,North,7,1,x1,Top,9" yields customer c1 with farm f1 holding field
  ''' x1, boundary 9.
  ''' </summary>
  Public Shared Sub UpdateListOfCustomerFarmAndFields()
    ConnectionErrorUtil.withConnection(
          Sub()
            Dim s As String = ""
              If UserGuid = "" Then
                  UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
              End If
              If UserGuid <> "" Then
                  s = BlackBoxCoreWebService.GetListOfCustomerFarmAndFieldsWithSync(APIKey, UserGuid)
                  ' The list is cleared before the reply is checked, so an empty reply leaves it
                  ' empty. A reply shorter than its counts require throws IndexOutOfRangeException
                  ' part-way, after some entries are already added.
                  CustomerData.Customers.Clear()
                  If s <> "" Then
                      Dim Words() As String = s.Split(","c)
                      ' Words(0) is the customer count. From index 1, j moves forward one value at
                      ' a time across customers, farms and fields alike, so every nested count
                      ' must match the values actually present.
                      Dim RecordsCount As Integer = Convert.ToInt32(Words(0))
                      Dim j As Integer = 1
                      Dim CustomerName As String = ""
                      Dim CustomerLatitude As Int32 = -1
                      Dim CustomerLongitude As Int32 = -1
                      Dim FarmLatitude As Int32 = -1
                      Dim FarmLongitude As Int32 = -1
                      Dim FarmName As String = ""
                      Dim FieldName As String = ""
                      Dim FieldBoundaryId As Int32 = -1
                      'customers
                      For recordnumber = 0 To RecordsCount - 1
                          Dim customerguid As String = Words(j)
                          j = j + 1
                          CustomerName = Words(j)
                          j = j + 1
                          CustomerLatitude = Convert.ToInt32(Words(j))
                          j = j + 1
                          CustomerLongitude = Convert.ToInt32(Words(j))
                          j = j + 1
                          ' The returned index ties the farms added below to this customer.
                          Dim CustomerIndex As Integer = CustomerData.AddCustomer(customerguid, CustomerName, CustomerLatitude, CustomerLongitude, "")
                          'Farms
                          For recordnumber2 = 0 To CustomerLongitude - 1
                              Dim farmguid As String = Words(j)
                              j = j + 1
                              FarmName = Words(j)
                              j = j + 1
                              FarmLatitude = Convert.ToInt32(Words(j))
                              j = j + 1
                              FarmLongitude = Convert.ToInt32(Words(j))
                              j = j + 1
                              ' The returned farm index, with CustomerIndex, tells AddField where
                              ' each field belongs.
                              Dim farmindex As Integer = CustomerData.AddFarm(CustomerIndex, farmguid, FarmName, FarmLatitude, FarmLongitude)
                              'Fields
                              For recordnumber3 = 0 To FarmLongitude - 1
                                  Dim Fieldguid As String = Words(j)
                                  j = j + 1
                                  FieldName = Words(j)
                                  j = j + 1
                                  FieldBoundaryId = Convert.ToInt32(Words(j))
                                  j = j + 1
                                  ' Field coordinates are not in this reply, so 0.0 is passed for
                                  ' both.
                                  CustomerData.AddField(CustomerIndex, farmindex, Fieldguid, FieldName, FieldBoundaryId, 0.0, 0.0)
                              Next
                          Next
                      Next
                  End If
              End If
          End Sub)

  End Sub
  ''' <summary>
  ''' Records are split by "¬" and values by commas, with no count prefix. A record needs at least
  ''' four values (guid, name, latitude, longitude). Shorter ones are skipped, such as the empty
  ''' piece after a trailing "¬". Example: "g1,Acme,10,20,France¬g2,Beta,1,2" adds Acme with country
  ''' France and Beta with an empty country.
  ''' </summary>
  Public Shared Sub UpdateListOfCustomersFaster()
    ConnectionErrorUtil.withConnection(
          Sub()
            Dim s As String = ""
              If UserGuid = "" Then
                  UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
              End If
              If UserGuid <> "" Then
                  s = BlackBoxCoreWebService.GetListOfCustomersFaster(APIKey, UserGuid)
                  ' As in the combined list, the old customers are dropped before the reply is
                  ' checked, so an empty reply clears the list.
                  CustomerData.Customers.Clear()
                  If s <> "" Then
                      Dim customers As String() = s.Split("¬"c)
                      Dim j As Integer = 1
                      Dim CustomerName As String = ""
                      Dim CustomerLatitude As Int32 = -1
                      Dim CustomerLongitude As Int32 = -1
                      Dim CustomerCountry As String = ""
                      'customers
                      For recordnumber = 0 To customers.Count - 1
                          Dim words As String() = customers(recordnumber).Split(","c)
                          ' Each record is split on its own, so its values are indexed from 0.
                          j = 0
                          If words.Count >= 4 Then
                              Dim customerguid As String = words(j)
                              j = j + 1
                              CustomerName = words(j)
                              j = j + 1
                              CustomerLatitude = Convert.ToInt32(words(j))
                              j = j + 1
                              CustomerLongitude = Convert.ToInt32(words(j))
                              j = j + 1
                              ' Country is read only when the record has more than four values.
                              ' Otherwise an empty country is passed on.
                              If words.Count > 4 Then
                                  CustomerCountry = words(j)
                                  j = j + 1
                              Else
                                  CustomerCountry = ""
                              End If

                              Dim CustomerIndex As Integer = CustomerData.AddCustomer(customerguid, CustomerName, CustomerLatitude, CustomerLongitude, CustomerCountry)

                          End If
                      Next
                  End If
              End If
          End Sub)

  End Sub
  ''' <summary>
  ''' Same "¬"-separated layout as the customer reply, one farm per record as guid, name, latitude,
  ''' longitude; records with fewer than four values are passed over. CInt rounds numeric text to
  ''' the nearest integer and throws InvalidCastException on non-numeric text.
  ''' </summary>
  Public Shared Sub UpdateListOfFarmsFaster(CustomerGUID As String)
    ConnectionErrorUtil.withConnection(
         Sub()
             Dim s As String = ""
             If UserGuid = "" Then
                 UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
             End If
             If UserGuid <> "" Then
                 s = BlackBoxCoreWebService.GetListOfFarmsFaster(APIKey, UserGuid, CustomerGUID)

                 If s <> "" Then
                     Dim Farms As String() = s.Split("¬"c)
                     Dim j As Integer = 1
                     Dim FarmLatitude As Int32 = -1
                     Dim FarmLongitude As Int32 = -1
                     Dim FarmName As String = ""
                     'farm
                     Dim Startposition As Integer = 0
                     For recordnumber = Startposition To Farms.Length - 1
                        Dim Words As String() = Farms(recordnumber).Split(","c)
                        j = 0
                        If Words.Length >= 4 Then
                            Dim FarmGuid As String = Words(j)

                            j = j + 1
                            FarmName = Words(j)
                            j = j + 1
                            FarmLatitude = CInt(Words(j))
                            j = j + 1
                            FarmLongitude = CInt(Words(j))
                            j = j + 1
                        End If
                        ' The For bounds were fixed when the loop began, so changing Startposition
                        ' here does not alter which records are visited.
                        Startposition = recordnumber + 1
                     Next
                End If
             End If
         End Sub)

  End Sub
  ''' <summary>
  ''' Requests fields by FarmGUID. Each "¬"-separated record is guid, name and an optional boundary
  ''' id, and records need at least two values. FieldBoundaryId is converted only when a third value
  ''' is present; otherwise it keeps whatever it held from an earlier record, or -1.
  ''' </summary>
  Public Shared Sub UpdateListOfFieldsFaster(CustomerGUID As String, FarmGUID As String)
    ConnectionErrorUtil.withConnection(
          Sub()
              Dim s As String = ""
              If UserGuid = "" Then
                  UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
              End If
              If UserGuid <> "" Then
                s = BlackBoxCoreWebService.GetListOfFieldsFaster(APIKey, UserGuid, FarmGUID)

                  If s <> "" Then
                      Dim Fields As String() = s.Split("¬"c)
                      Dim j As Integer = 1
                      Dim FieldName As String = ""
                      Dim FieldBoundaryId As Int32 = -1
                      For recordnumber3 = 0 To Fields.Count - 1
                          Dim words As String() = Fields(recordnumber3).Split(","c)
                          If words.Count >= 2 Then
                              j = 0
                              Dim Fieldguid As String = words(j)

                              j = j + 1
                              FieldName = words(j)
                              j = j + 1
                              If words.Count >= 3 Then
                                  FieldBoundaryId = Convert.ToInt32(words(j))
                              End If
                          End If
                      Next
                  End If
              End If
          End Sub)

  End Sub
  ''' <summary>
  ''' Count-prefixed reply of guid, name, registration triples. The text "False" is treated like an
  ''' empty reply. In both cases the old vehicle list stays, because Clear runs only once data is
  ''' present. Example: "2,v1,Tractor,AB1,v2,Trailer,CD2" adds two vehicles.
  ''' </summary>
  Public Shared Sub UpdateListOfVehicles()
    ConnectionErrorUtil.withConnection(
         Sub()
             Dim s As String = ""
             If UserGuid = "" Then
                 UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
             End If
             If UserGuid <> "" Then
                s = BlackBoxCoreWebService.GetListOfVehicles(APIKey, UserGuid)
                If (s <> "") And (s <> "False") Then
                      Dim Words() As String = s.Split(","c)
                      Dim RecordsCount As Integer = Convert.ToInt32(Words(0))
                      Dim j As Integer = 1
                      Dim Vehiclename As String = ""
                      Dim VehicleRegistration As String = ""
                      CustomerData.Vehicles.Clear()
                      ' Values are read by position with no length check. A count larger than the
                      ' triples supplied throws IndexOutOfRangeException after the earlier
                      ' vehicles are added.
                      For i = 0 To RecordsCount - 1
                          Dim VehicleGuid As String = Words(j)
                          j = j + 1
                          Vehiclename = Words(j)
                          j = j + 1
                          VehicleRegistration = Words(j)
                          j = j + 1
                          CustomerData.AddVehicle(Vehiclename, VehicleRegistration, VehicleGuid)
                      Next
                  End If
              End If
          End Sub)

  End Sub
  ''' <summary>
  ''' Sends the current UserGuid without the lazy sign-in the list methods do, so it is empty unless
  ''' Login or a list refresh ran first.
  ''' </summary>
  Public Shared Sub AddVehicle(VehicleName As String, VehicleRegistration As String)
    ConnectionErrorUtil.withConnection(
         Sub()
             BlackBoxCoreWebService.AddVehicle(APIKey, UserGuid, VehicleName, VehicleRegistration)
         End Sub)
  End Sub
  ''' <summary>
  ''' The vehicle is identified by the guid read in UpdateListOfVehicles. Like AddVehicle, it relies
  ''' on UserGuid already being set.
  ''' </summary>
  Public Shared Sub EditVehicle(VehicleGuid As String, VehicleName As String, VehicleRegistration As String)
    ConnectionErrorUtil.withConnection(
         Sub()
             BlackBoxCoreWebService.EditVehicle(APIKey, UserGuid, VehicleGuid, VehicleName, VehicleRegistration)
         End Sub)
  End Sub
  ''' <summary>
  ''' VehicleGuid has no As clause and is typed Object. It goes to the service as given, and the
  ''' service's Boolean reply is returned.
  ''' </summary>
  Public Shared Function DeleteVehicle(VehicleGuid) As Boolean
    Return ConnectionErrorUtil.withConnection(
       Function()
           Return BlackBoxCoreWebService.DeleteVehicle(APIKey, UserGuid, VehicleGuid)
       End Function)
  End Function
  ''' <summary>
  ''' Count-prefixed reply whose records run guid, width, switch, name, an order that differs from
  ''' AddImplement's parameters. Example: "1,i1,6.5,2,Drill" adds Drill with width 6.5 and switch 2.
  ''' An empty or "False" reply keeps the old list.
  ''' </summary>
  Public Shared Sub UpdateListOfImplements()
    ConnectionErrorUtil.withConnection(
           Sub()
               Dim s As String = ""
               If UserGuid = "" Then
                   UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
               End If
               If UserGuid <> "" Then
                s = BlackBoxCoreWebService.GetListOfImplements(APIKey, UserGuid)
                If (s <> "") And (s <> "False") Then

                    Dim Words() As String = s.Split(","c)
                    Dim RecordsCount As Integer = Convert.ToInt32(Words(0))
                    Dim j As Integer = 1
                    Dim ImplementName As String = ""
                    Dim ImplementWidth As String = ""
                    Dim ImplementSwitch As String = ""
                    Dim ImplementGuid As String = ""
                    CustomerData.ImplementList.Clear()
                    For i = 0 To RecordsCount - 1
                        ImplementGuid = Words(j)
                        j = j + 1
                        ' Convert.ToSingle and Convert.ToInt16 throw FormatException on
                        ' non-numeric text. The numbers are then stored back as text, because both
                        ' variables are declared String.
                        ImplementWidth = Convert.ToSingle(Words(j))
                        j = j + 1
                        ImplementSwitch = Convert.ToInt16(Words(j))
                        j = j + 1
                        ImplementName = Words(j)
                        j = j + 1
                        CustomerData.AddImplement(ImplementName, ImplementWidth, ImplementSwitch, ImplementGuid)
                    Next
                  End If
              End If
          End Sub)

  End Sub
  ''' <summary>
  ''' Like the other add methods, it uses UserGuid as it stands without signing in first.
  ''' </summary>
  Public Shared Sub AddImplement(ImplementName As String, ImplementWidth As Single, ImplementSwitch As Int16)
    ConnectionErrorUtil.withConnection(
           Sub()
               BlackBoxCoreWebService.AddImplement(APIKey, UserGuid, ImplementName, ImplementWidth, ImplementSwitch)
           End Sub)
  End Sub
  Public Shared Sub EditImplement(ImplementGuid As String, ImplementName As String, ImplementWidth As Single, ImplementSwitch As Int16)
    ConnectionErrorUtil.withConnection(
                Sub()
                    BlackBoxCoreWebService.EditImplement(APIKey, UserGuid, ImplementGuid, ImplementName, ImplementWidth, ImplementSwitch)
                End Sub)
  End Sub
  ''' <summary>
  ''' ImplementGuid has no As clause and is typed Object.
  ''' </summary>
  Public Shared Function DeleteImplement(ImplementGuid) As Boolean
    Return ConnectionErrorUtil.withConnection(
        Function()
            Return BlackBoxCoreWebService.DeleteImplement(APIKey, UserGuid, ImplementGuid)
        End Function)
  End Function

  ''' <summary>
  ''' Count-prefixed guid, name pairs. An empty or "False" reply leaves the current operator list as
  ''' it was. Example: "2,o1,Op1,o2,Op2" adds two operators.
  ''' </summary>
  Public Shared Sub UpdateListOfOperators()
    ConnectionErrorUtil.withConnection(
           Sub()
               Dim s As String = ""
               If UserGuid = "" Then
                   UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
               End If
               If UserGuid <> "" Then
                s = BlackBoxCoreWebService.GetListOfOperators(APIKey, UserGuid)
                If (s <> "") And (s <> "False") Then
                    Dim Words() As String = s.Split(","c)
                    Dim RecordsCount As Integer = Convert.ToInt32(Words(0))
                    Dim j As Integer = 1
                        Dim OperatorName As String = ""

                        CustomerData.Operators.Clear()
                        For i = 0 To RecordsCount - 1
                            Dim OperatorGuid As String = Words(j)
                            j = j + 1
                            OperatorName = Words(j)
                            j = j + 1
                            CustomerData.AddOperator(OperatorName, OperatorGuid)
                        Next
                  End If
              End If
          End Sub)
  End Sub
  Public Shared Sub AddOperator(OperatorName As String)
    ConnectionErrorUtil.withConnection(
           Sub()
               BlackBoxCoreWebService.AddOperator(APIKey, UserGuid, OperatorName)
           End Sub)
  End Sub
  Public Shared Sub EditOperator(OperatorGuid As String, OperatorName As String)
    ConnectionErrorUtil.withConnection(
           Sub()
               BlackBoxCoreWebService.EditOperator(APIKey, UserGuid, OperatorGuid, OperatorName)
           End Sub)
  End Sub
  ''' <summary>
  ''' OperatorGuid has no As clause and is typed Object.
  ''' </summary>
  Public Shared Function DeleteOperator(OperatorGuid) As Boolean
    Return ConnectionErrorUtil.withConnection(
       Function()
           Return BlackBoxCoreWebService.DeleteOperator(APIKey, UserGuid, OperatorGuid)
       End Function)
  End Function
  ''' <summary>
  ''' Count-prefixed pairs of job type name and an integer order value. Example:
  ''' "2,Spraying,1,Drilling,2" adds both, with orders 1 and 2. An empty or "False" reply keeps the
  ''' old list.
  ''' </summary>
  Public Shared Sub UpdateListOfJobTypes()
    ConnectionErrorUtil.withConnection(
           Sub()
               Dim s As String = ""
               If UserGuid = "" Then
                   UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
               End If
               If UserGuid <> "" Then
                s = BlackBoxCoreWebService.GetListOfJobTypes(APIKey, UserGuid)
                  If (s <> "") And (s <> "False") Then
                      Dim Words() As String = s.Split(","c)
                      Dim RecordsCount As Integer = Convert.ToInt32(Words(0))
                      Dim j As Integer = 1
                      Dim JobType As String = ""
                      Dim Row2Order As Integer = 0
                      CustomerData.JobTypes.Clear()

                      For i = 0 To RecordsCount - 1
                          JobType = Words(j)
                          j = j + 1
                          Row2Order = Convert.ToInt32(Words(j))
                          j = j + 1
                          CustomerData.AddJobType(JobType, Row2Order)
                      Next
                  End If
              End If
          End Sub)
  End Sub
  Public Shared Sub AddJobType(JobType As String)
    ConnectionErrorUtil.withConnection(
           Sub()
               BlackBoxCoreWebService.AddJobType(APIKey, UserGuid, JobType)
           End Sub)
  End Sub
  ''' <summary>
  ''' Job types are addressed by an integer id, not a guid as vehicles, implements and operators
  ''' are.
  ''' </summary>
  Public Shared Sub EditJobType(Id As Integer, JobType As String)
    ConnectionErrorUtil.withConnection(
           Sub()
               BlackBoxCoreWebService.EditJobType(APIKey, UserGuid, Id, JobType)
           End Sub)
  End Sub
  Public Shared Function DeleteJobType(Id As Integer) As Boolean
    Return ConnectionErrorUtil.withConnection(
       Function()
           Return BlackBoxCoreWebService.DeleteJobType(APIKey, UserGuid, Id)
       End Function)
  End Function
  ''' <summary>
  ''' Type, track and model are small integers; UpdateListOfDevices reads them back as Int16 in the
  ''' same order.
  ''' </summary>
  Public Shared Sub AddDevice(DeviceName As String, DeviceTypeId As Short, DeviceTrack As Short, DeviceModel As Short)
    ConnectionErrorUtil.withConnection(
           Sub()
               BlackBoxCoreWebService.AddDevice(APIKey, UserGuid, DeviceName, DeviceTypeId, DeviceTrack, DeviceModel)
           End Sub)
  End Sub

  Public Shared Sub EditDevice(DeviceGuid As String, DeviceName As String, DeviceTypeId As Short, DeviceTrack As Short, DeviceModel As Short)
    ConnectionErrorUtil.withConnection(
            Sub()
                BlackBoxCoreWebService.EditDevice(APIKey, UserGuid, DeviceGuid, DeviceName, DeviceTypeId, DeviceTrack, DeviceModel)
            End Sub)
  End Sub
  Public Shared Function DeleteDevice(DeviceGuid As String) As Boolean
    Return ConnectionErrorUtil.withConnection(
       Function()
           Return BlackBoxCoreWebService.DeleteDevice(APIKey, UserGuid, DeviceGuid)
       End Function)
  End Function
  ''' <summary>
  ''' The reply is a comma-separated list of names. The loop stops one element short of the end, so
  ''' a reply ending in a comma adds every name. Example: "GPS,Tracker," splits into three elements
  ''' and adds GPS and Tracker. A reply without a trailing comma leaves out its last name.
  ''' </summary>
  Public Shared Sub UpdateListOfDeviceTypes()
    ConnectionErrorUtil.withConnection(
        Sub()
            If UserGuid = "" Then
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If
            If UserGuid <> "" Then
                Dim s As String = BlackBoxCoreWebService.GetListOfDeviceTypes(APIKey, UserGuid)
                Dim words As String() = s.Split(","c)
                Dim name As String = ""
                CustomerData.DeviceTypes.Clear()
                If words.Count > 0 Then
                    For Counter = 0 To words.Count - 2
                        name = words(Counter)
                        CustomerData.DeviceTypes.Add(name)
                    Next
                End If
            End If
        End Sub)

  End Sub
  ''' <summary>
  ''' Same layout and last-element rule as UpdateListOfDeviceTypes, filling
  ''' CustomerData.DeviceModels instead.
  ''' </summary>
  Public Shared Sub UpdateListOfDeviceModels()
    ConnectionErrorUtil.withConnection(
        Sub()
            If UserGuid = "" Then
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If
            If UserGuid <> "" Then
                Dim s As String = BlackBoxCoreWebService.GetListOfDeviceModels(APIKey, UserGuid)
                Dim words As String() = s.Split(","c)
                Dim name As String = ""
                CustomerData.DeviceModels.Clear()
                If words.Count > 0 Then
                    For Counter = 0 To words.Count - 2
                        name = words(Counter)
                        CustomerData.DeviceModels.Add(name)
                    Next
                End If
            End If
        End Sub)

  End Sub
  ''' <summary>
  ''' Count-prefixed records of five values: name, type id, track, model and last update text, with
  ''' no device guid. Example: "1,Unit1,2,0,3,t" adds Unit1 with type 2, track 0, model 3.
  ''' Convert.ToInt16 throws OverflowException above 32767. An empty or "False" reply keeps the old
  ''' list.
  ''' </summary>
  Public Shared Sub UpdateListOfDevices()
    ConnectionErrorUtil.withConnection(
        Sub()
            Dim s As String = ""
            If UserGuid = "" Then
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If
            If UserGuid <> "" Then
                s = BlackBoxCoreWebService.GetListOfDevices(APIKey, UserGuid)
                If (s <> "") And (s <> "False") Then
                    Dim Words() As String = s.Split(","c)
                    Dim RecordsCount As Integer = Convert.ToInt32(Words(0))
                    Dim j As Integer = 1
                    Dim DeviceName As String = ""

                    Dim DeviceTypeId As Int16
                    Dim DeviceTrack As Int16
                    Dim DeviceModel As Int16
                    Dim LastUpdateTime As String = ""
                    CustomerData.Devices.Clear()
                    For i = 0 To RecordsCount - 1
                        DeviceName = Words(j)
                        j = j + 1
                        DeviceTypeId = Convert.ToInt16(Words(j))
                        j = j + 1
                        DeviceTrack = Convert.ToInt16(Words(j))
                        j = j + 1
                        DeviceModel = Convert.ToInt16(Words(j))
                        j = j + 1
                        LastUpdateTime = Words(j)
                        j = j + 1
                        CustomerData.AddDevice(DeviceName, DeviceTypeId, DeviceTrack, DeviceModel, LastUpdateTime)
                    Next
                End If
            End If
        End Sub)

  End Sub
  ''' <summary>
  ''' Runs BBGetDeviceInfo for the given guid inside the same wrapper. No lazy sign-in happens at
  ''' this level.
  ''' </summary>
  Public Shared Sub UpdateDeviceInfo(DeviceGuid As String)
    ConnectionErrorUtil.withConnection(
        Sub()
            BBGetDeviceInfo(DeviceGuid)
        End Sub)

  End Sub
  ''' <summary>
  ''' Each record is read by position. Value 1 is the device guid, 2 the name, 3 the type, 4 the
  ''' track, 5 latitude and 6 longitude. Value 7 is the location text, 8 the last update, 9 the bank
  ''' lean, 10 the heading, 11 the implement flag and 16 the popacres text. Blank numeric values
  ''' become 0 through ConvertStringToDouble.
  ''' </summary>
  Public Shared Sub UpdateListOfDeviceLocations()
    ConnectionErrorUtil.withConnection(
        Sub()
            If UserGuid = "" Then
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If
            If UserGuid <> "" Then
                Dim s As String = BlackBoxCoreWebService.GetListOfDeviceLocations(APIKey, UserGuid)
                ' Records are separated by semicolons and values by commas. Split always returns
                ' at least one record, so an empty response or a trailing semicolon gives a short
                ' record; records with fewer than 17 values are skipped.
                Dim locations As String() = s.Split(";"c)
                For recordnumber = 0 To locations.Count - 1
                    Dim words As String() = locations(recordnumber).Split(","c)
                    If words.Count < 17 Then Continue For
                    Dim j As Integer = 0
                    Dim DeviceGuid As String = ""
                    Dim deviceName As String = ""
                    Dim DeviceType As Double = 0.0
                    Dim DeviceTrack As Double = 0.0
                    Dim Latitude As Double = 0.0
                    Dim Longitude As Double = 0.0
                    Dim location As String = ""
                    Dim LastUpdate As String = ""
                    Dim banklean As Double = 0.0
                    Dim heading As Double = 0.0
                    Dim IsImplementdown As Boolean
                    Dim popacres As String = ""
                    Dim tempGuid As String = words(j)
                    j = j + 1
                    DeviceGuid = words(j)
                    j = j + 1
                    deviceName = words(j)
                    j = j + 1
                    DeviceType = ConvertStringToDouble(words(j))
                    j = j + 1
                    DeviceTrack = ConvertStringToDouble(words(j))
                    j = j + 1
                    Latitude = ConvertStringToDouble(words(j))
                    j = j + 1
                    Longitude = ConvertStringToDouble(words(j))
                    j = j + 1
                    location = words(j)
                    j = j + 1
                    LastUpdate = DateHelper.ConvertUKDateTimeToLocalDateTime(words(j))
                    j = j + 1
                    banklean = ConvertStringToDouble(words(j))
                    j = j + 1
                    heading = ConvertStringToDouble(words(j))
                    j = j + 1
                    ' Convert.ToBoolean accepts "True" or "False" in any case and throws
                    ' FormatException on anything else, such as "1" or a blank value. Such a value
                    ' stops processing of the remaining records.
                    IsImplementdown = Convert.ToBoolean(words(j))
                    j = j + 1
                    ' Read from fixed index 16 rather than from j, which is 12 here, so values 12
                    ' to 15 are passed over.
                    popacres = words(16)
                    j = j + 1
                    CustomerData.UpdateDeviceLocation(DeviceGuid, DeviceType, DeviceTrack, Latitude, Longitude, location, LastUpdate, banklean, heading, popacres)
                Next
            End If
        End Sub)

  End Sub
  ''' <summary>
  ''' Signs in lazily, then asks the service for the boundary layers of the given field guid.
  ''' </summary>
  Public Shared Sub GetListOfBoundaryLayers(fieldguid As String)
    ConnectionErrorUtil.withConnection(
        Sub()
            If UserGuid = "" Then
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If
            If UserGuid <> "" Then
                BlackBoxCoreWebService.GetListOfBoundaryLayers(APIKey, UserGuid, fieldguid)
            End If
        End Sub)

  End Sub

End Class
