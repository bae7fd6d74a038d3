' Wraps the BlackBox core web service calls for operators, job types, devices, field boundaries,
' customer, farm and field records, sync flags, location lookups and job import, and copies
' successful changes into CustomerData. Every method that calls the service first logs in with
' LoginNew when the shared UserGuid is empty, then reuses that session, so the first call pays for
' the login and later calls share it. The add and edit methods for operators, job types and
' devices, plus BBGetDeviceInfo and BBGetListOfBoundariesForField, queue their work on a
' ThreadPool thread and return at once, so callers see the outcome only through changes to
' CustomerData. The other methods block on the caller's thread and return a result. Boundary text
' flows from GetBoundaryForField through ReadBoundaryFromWebTrack into
' CustomerData.CurrentBoundary, and is then saved through BoundaryHelper.
Imports System.Threading
Imports SolriNo.BlackBoxCoreWebservice

Partial Public Class BBCoreWSHelper
#Region "Operators"

    ''' <summary>
    ''' Returns before any network work is done. The operator is added locally only after the
    ''' service replies with something other than "ERROR", so CustomerData never gains an operator
    ''' the server refused. Both the DNI given and the one the service returned are passed on.
    ''' </summary>
    Public Shared Sub BBAddOperator(ByVal dni As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                ' Lazy login: the shared UserGuid is filled on first use and reused by later
                ' calls. If LoginNew yields an empty string, the next check skips the service call
                ' and nothing changes locally. Every other service method here opens with the same
                ' pattern.
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    Dim newdni As String = BlackBoxCoreWebService.AddOperator(APIKey, UserGuid, dni)
                    If newdni <> "ERROR" Then
                        'Now that we know the DNI can be used
                        '1. Modify the local database object
                        CustomerData.AddOperator(dni, newdni)
                    End If
                End If
            End Sub)
    End Sub
    ''' <summary>
    ''' Asynchronous, like BBAddOperator. CustomerData.EditOperator receives the new DNI first and
    ''' the old one second, the reverse of the service call's order, so keep both orders in step if
    ''' either signature changes.
    ''' </summary>
    Public Shared Sub BBEditOperator(ByVal olddni As String, ByVal newdni As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    If BlackBoxCoreWebService.EditOperator(APIKey, UserGuid, olddni, newdni) <> "ERROR" Then
                        CustomerData.EditOperator(newdni, olddni)
                    End If
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Blocks until the service replies. Returns True only when a session exists and the service
    ''' reply is an empty string. The local delete follows the remote one, so a refused remote
    ''' delete leaves CustomerData unchanged.
    ''' </summary>
    Public Shared Function BBDeleteOperator(ByVal dni As Object) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            If BlackBoxCoreWebService.DeleteOperator(APIKey, UserGuid, dni) = "" Then
                CustomerData.DeleteOperator(dni)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Failure here is reported as -1 rather than "ERROR". The id the service assigns is stored
    ''' locally together with the name.
    ''' </summary>
    Public Shared Sub BBAddJobType(ByVal name As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    Dim jid As Integer = BlackBoxCoreWebService.AddJobType(APIKey, UserGuid, name)
                    If jid <> -1 Then
                        'Now that we know the code can be used
                        '1. Modify the local database object
                        CustomerData.AddJobType(name, jid)
                    End If
                End If
            End Sub)
    End Sub
    ''' <summary>
    ''' CustomerData.EditJobType takes the name first and the id second, the reverse of this
    ''' method's parameters.
    ''' </summary>
    Public Shared Sub BBEditJobType(ByVal id As Integer, ByVal name As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    If BlackBoxCoreWebService.EditJobType(APIKey, UserGuid, id, name) <> "ERROR" Then
                        CustomerData.EditJobType(name, id)
                    End If
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Same contract as BBDeleteOperator. The local removal works directly on CustomerData.JobTypes
    ''' and drops every entry with that id, so any duplicates sharing the id go too.
    ''' </summary>
    Public Shared Function BBDeleteJobType(ByVal id As Integer) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            If BlackBoxCoreWebService.DeleteJobType(APIKey, UserGuid, id) = "" Then
                CustomerData.JobTypes.RemoveAll(Function(t) t.id = id)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The local device is created with the DID returned by the service, and only when that reply
    ''' is not "ERROR".
    ''' </summary>
    Public Shared Sub BBAddDevice(ByVal ddis As String, ByVal devicetype As Short, ByVal tanksize As Short, ByVal calibration As Short, ByVal ddid As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    Dim newddid As String = BlackBoxCoreWebService.AddDevice(APIKey, UserGuid, ddis, devicetype, tanksize, calibration)
                    If newddid <> "ERROR" Then
                        'Now that we know the DID can be used
                        '1. Modify the local database object
                        CustomerData.AddDevice(ddis, devicetype, tanksize, calibration, newddid)
                    End If
                End If
            End Sub)
    End Sub
    ''' <summary>
    ''' The service call takes ddid before ddis, while CustomerData.EditDevice takes ddis before
    ''' ddid; both orders must be kept if either method changes.
    ''' </summary>
    Public Shared Sub BBEditDevice(ByVal ddid As String, ByVal ddis As String, ByVal devicetype As Short, ByVal tanksize As Short, ByVal calibration As Short)
        ThreadPool.QueueUserWorkItem(
            Sub()
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    If BlackBoxCoreWebService.EditDevice(APIKey, UserGuid, ddid, ddis, devicetype, tanksize, calibration) <> "ERROR" Then
                        CustomerData.EditDevice(ddis, ddid, devicetype, tanksize, calibration)
                    End If
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' The service result is used directly as the success flag, unlike the other deletes, which
    ''' compare the reply with an empty string.
    ''' </summary>
    Public Shared Function BBDeleteDevice(ByVal dni As String) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            If BlackBoxCoreWebService.DeleteDevice(APIKey, UserGuid, dni) Then
                CustomerData.DeleteDevice(dni)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Asynchronous. Refreshes the local entry for ddid from the first ";"-separated record of the
    ''' reply.
    ''' </summary>
    Public Shared Sub BBGetDeviceInfo(ByVal ddid As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                Dim data As String = ""
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    data = BlackBoxCoreWebService.GetDeviceInfo(APIKey, UserGuid, ddid)

                    Dim databits() As String = data.Split(";")
                    ' Split always yields at least one element, so only the "ERROR" test decides
                    ' in practice. If the first record has fewer than seven comma-separated
                    ' fields, the code throws IndexOutOfRangeException on the pool thread, where
                    ' nothing in this method catches it.
                    If databits.Count > 0 And data <> "ERROR" Then
                        ' Create the new device info
                        Dim newcusts() As String = databits(0).Split(",")
                        '0-DDid,1-DDis,2-DeviceType,3-TankSize,4-CalNum,5-Rate,6-LastOp
                        Dim id As Integer = 0
                        ' The index steps through the fields in the order of the comment above, so
                        ' the reply's field order must match exactly.
                        Dim did As String = ""
                        Dim dis As String = ""
                        Dim dt As String = ""
                        Dim tank As String = ""
                        Dim calnum As String = ""
                        Dim rate As Double = 0
                        Dim lastop As String = ""
                        did = newcusts(id)
                        id += 1
                        dis = newcusts(id)
                        id += 1
                        dt = newcusts(id)
                        id += 1
                        tank = newcusts(id)
                        id += 1
                        calnum = newcusts(id)
                        id += 1
                        ' The text is converted by VB's implicit String-to-Double conversion,
                        ' which follows the current culture, unlike the Val parsing used for
                        ' boundaries. A non-numeric field throws.
                        rate = newcusts(id)
                        id += 1
                        lastop = newcusts(id)
                        id += 1

                        ' The requested ddid and the DID read from the reply are both passed. All
                        ' values except rate stay as text.
                        CustomerData.UpdateDeviceInfo(ddid, did, dis, dt, tank, calnum, rate, lastop)

                    End If
                End If
            End Sub)

    End Sub

    ''' <summary>
    ''' Asynchronous. A caller that reads BoundaryLayers straight after calling this may still see
    ''' the empty list, because the work can still be running.
    ''' </summary>
    Public Shared Sub BBGetListOfBoundariesForField(ByVal fid As String)
        ThreadPool.QueueUserWorkItem(
            Sub()
                ' The list is cleared before the login, so a failed login or an empty reply leaves
                ' it empty rather than showing the previous field's layers.
                CustomerData.BoundaryLayers.Clear()
                If UserGuid = "" Then
                    UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                End If
                If UserGuid <> "" Then
                    Dim data As String = BlackBoxCoreWebService.GetListOfBoundariesForField(APIKey, UserGuid, fid)
                    Dim databits() As String = data.Split(",")
                    ' Example: the reply "a|b|c,d|e|f" gives two records, and each splits into
                    ' three parts, so two BoundaryLayer objects are added.
                    If databits.Count > 0 Then
                        For i As Integer = 0 To databits.Count - 1
                            Dim newboundary() As String = databits(i).Split("|")
                            ' Records with fewer than three parts are skipped without notice, and
                            ' parts beyond the third are ignored. This includes the single empty
                            ' record produced by an empty reply.
                            If newboundary.Count > 2 Then
                                Dim tmpBoundaryLayer As New BoundaryLayer(newboundary(0), newboundary(1), newboundary(2))
                                CustomerData.BoundaryLayers.Add(tmpBoundaryLayer)
                            End If
                        Next
                    End If
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Synchronous. It fetches the boundary, loads it into CurrentBoundary and then saves it, in
    ''' that order.
    ''' </summary>
    Public Shared Sub BBGetBoundaryForField(ByVal bid As String)
        Dim data As String = ""
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            data = BlackBoxCoreWebService.GetBoundaryForField(APIKey, UserGuid, bid)
            ' The reply is parsed even when empty, which clears CurrentBoundary. Only a non-empty
            ' reply is saved.
            BBCoreWSHelper.ReadBoundaryFromWebTrack(data)
            If data <> "" Then
                'Save the boundary locally
                BoundaryHelper.SaveBoundary(bid, data)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces CurrentBoundary with the points in trackdata, which holds ";"-separated pairs, and
    ''' ensures the resulting ring is closed.
    ''' </summary>
    Public Shared Sub ReadBoundaryFromWebTrack(ByVal trackdata As String)
        Dim points() As String = trackdata.Split(";")
        CustomerData.CurrentBoundary.Clear()
        For i As Integer = 0 To points.Count - 1
            ' Empty entries, such as the one after a trailing ";", are skipped.
            If points(i) <> "" Then
                Dim coords() As String = points(i).Split(",")
                ' Each point arrives as longitude then latitude, but BoundaryPoint takes latitude
                ' first, so the two are swapped here. Every non-empty entry needs at least two
                ' comma-separated parts. Val always takes "." as the decimal point, as the
                ' boundary file is written, whatever the regional setting.
                Dim lng As Double = Val(coords(0))
                Dim lat As Double = Val(coords(1))
                CustomerData.CurrentBoundary.Add(New BoundaryPoint(lat, lng))
            End If
        Next
        'Close the boundary if the last point is not the first one
        If CustomerData.CurrentBoundary.Count > 0 Then
            ' The test uses exact Double equality. Example: "1,2;3,4;5,6" gives three points; the
            ' last (lat 6, lng 5) differs from the first (lat 2, lng 1), so a copy of the first is
            ' appended, making four. "1,2;3,4;1,2" is already closed and stays at three.
            If Not (CustomerData.CurrentBoundary(CustomerData.CurrentBoundary.Count - 1).Lng = CustomerData.CurrentBoundary(0).Lng And CustomerData.CurrentBoundary(CustomerData.CurrentBoundary.Count - 1).Lat = CustomerData.CurrentBoundary(0).Lat) Then
                CustomerData.CurrentBoundary.Add(New BoundaryPoint(CustomerData.CurrentBoundary(0).Lat, CustomerData.CurrentBoundary(0).Lng))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the service's string unchanged, or "Failed" when no session could be obtained.
    ''' </summary>
    Public Shared Function BBSetBoundaryAsPrimary(ByVal fid As String, ByVal bid As String) As String
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.SetBoundaryAsPrimary(APIKey, UserGuid, fid, bid)
        Else
            Return "Failed"
        End If
    End Function

#End Region


#Region "DB Operators"
    ''' <summary>
    ''' Returns False both when no session exists and when the service refuses, so callers cannot
    ''' tell the two apart. CustomerData is not updated here.
    ''' </summary>
    Public Shared Function BBAddCustomer(ByVal custcode As String, ByVal custname As String, ByVal custaddress As String, ByVal postcode As String, ByVal phone As String, ByVal email As String, ByVal operatorname As String, ByVal bookedby As String, ByVal additional0 As String, ByVal additional1 As String, ByVal additional2 As String) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.AddCustomer(APIKey, UserGuid, custcode, custname, custaddress, postcode, phone, email, operatorname, bookedby, additional0, additional1, additional2)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Declared As Object: it returns whatever AddFarm gives, or the Boolean False when there is no
    ''' session, so callers must check the type of the result.
    ''' </summary>
    Public Shared Function BBAddFarm(ByVal farmcode As String, ByVal farmname As String) As Object
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.AddFarm(APIKey, UserGuid, farmcode, farmname)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same contract as BBAddFarm, applied to fields.
    ''' </summary>
    Public Shared Function BBAddField(ByVal fieldcode As String, ByVal fieldname As String) As Object
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.AddField(APIKey, UserGuid, fieldcode, fieldname)
        Else
            Return False
        End If
    End Function

#End Region

#Region "Sync"
    ''' <summary>
    ''' Changes the sync flag on the server only; CustomerData is left as it is. False means no
    ''' session or a refusal by the service.
    ''' </summary>
    Public Shared Function BBSetCustomerSync(ByVal custcode As String, ByVal issync As Boolean) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.SetCustomerSync(APIKey, UserGuid, custcode, issync)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same contract as BBSetCustomerSync, keyed by farm code.
    ''' </summary>
    Public Shared Function BBSetFarmSync(ByVal farmcode As String, ByVal issync As Boolean) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.SetFarmSync(APIKey, UserGuid, farmcode, issync)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same contract as BBSetCustomerSync, keyed by field code.
    ''' </summary>
    Public Shared Function BBSetFieldSync(ByVal fieldcode As String, ByVal issync As Boolean) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.SetFieldSync(APIKey, UserGuid, fieldcode, issync)
        Else
            Return False
        End If
    End Function

#End Region

#Region "GoogleMaps"
    ''' <summary>
    ''' The first number of the reply goes to X and the second to Y. PointF stores Single values, so
    ''' each Double is narrowed to about seven significant digits.
    ''' </summary>
    Shared Function GetLocationFromSearch(ByVal searchtext As String) As PointF
        Dim result As New PointF(0, 0)
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Dim latlngtext As String = ""
            ' Service errors are passed on to the caller.
            Try
                latlngtext = BlackBoxCoreWebService.GetLatLngFromSearch(APIKey, UserGuid, searchtext)
            Catch ex As Exception
                Throw
            End Try

            ' A result of (0,0) can mean no session or an empty reply, so
            ' callers cannot tell it apart from a real origin. Errors while parsing the reply are
            ' not caught here and reach the caller.
            If latlngtext <> "" Then
                Dim latlngbits() As String = latlngtext.Split(",")
                result.X = Convert.ToDouble(latlngbits(0))
                result.Y = Convert.ToDouble(latlngbits(1))
            End If
        End If

        Return result
    End Function
    ''' <summary>
    ''' Same flow as GetLocationFromSearch, but the lookup is keyed by a customer postcode. The same
    ''' (0,0) ambiguity applies, and errors from the service or from parsing also reach the caller.
    ''' </summary>
    Shared Function GetFarmLocationFromCustomerPostcode(ByVal pc As String) As PointF
        Dim result As New PointF(0, 0)
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            Dim latlngtext As String = ""
            Try
                latlngtext = BlackBoxCoreWebService.GetFarmLatLngFromCustomerPostcode(APIKey, UserGuid, pc)
            Catch ex As Exception
                Throw
            End Try

            If latlngtext <> "" Then
                Dim latlngbits() As String = latlngtext.Split(",")
                result.X = Convert.ToDouble(latlngbits(0))
                result.Y = Convert.ToDouble(latlngbits(1))
            End If
        End If

        Return result
    End Function
#End Region

#Region "JobImport"
    ''' <summary>
    ''' The service reply is discarded, so the caller gets no sign of whether the job was stored.
    ''' </summary>
    Shared Sub BBAddBoundaryJobToDB(ByVal jobuserguid As String, ByVal customer As String, ByVal farm As String, ByVal field As String, ByVal jobtype As String, ByVal jobyear As Double, ByVal jobstart As String, ByVal jobend As String, ByVal geojson As String)
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            BlackBoxCoreWebService.AddBoundaryJobToDB(APIKey, UserGuid, customer, farm, field, jobtype, jobyear)
        End If
    End Sub

    ''' <summary>
    ''' Returns the service reply unchanged, or an empty string when no session could be obtained.
    ''' </summary>
    Shared Function BBAddBoundaryJobToDBReturnGUID(ByVal customer As String, ByVal farm As String, ByVal field As String, ByVal jobtype As String, ByVal jobyear As Double, ByVal jobstart As String, ByVal geojson As String) As String
        Dim data As String = ""

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            data = BlackBoxCoreWebService.AddBoundaryJobToDBReturnGUID(APIKey, UserGuid, customer, farm, field, jobtype, jobyear, geojson)
        End If
        Return data

    End Function

    ''' <summary>
    ''' The service reply is not examined, and nothing is recorded locally.
    ''' </summary>
    Shared Sub BBAddJobToDB(ByVal jobuserguid As String, ByVal customer As String, ByVal farm As String, ByVal field As String, ByVal jobtype As String, ByVal jobyear As Long, ByVal jobstart As String, ByVal jobend As String)

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            BlackBoxCoreWebService.AddJobToDB(APIKey, UserGuid, customer, farm, field, jobtype, jobyear, jobstart, jobend)
        End If

    End Sub

#End Region


End Class
