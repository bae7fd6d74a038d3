' Thin shared wrappers around BlackBoxCoreWebService for moving and editing jobs, reading log and
' scout files, soil sample plans and results, crop details and lime products. Every method first
' ensures the shared UserGuid is set by calling LoginNew when it is empty, then passes APIKey,
' UserGuid and its own arguments to the service call of the same purpose. If login still leaves
' UserGuid empty, the call is skipped and the method returns a fixed fallback (False, Nothing, "",
' "FAILED" or -1), or does nothing in the case of the Sub. Several methods parse the service's
' reply, with records split on ';' and fields split on ',', into CustomerData.SamplePlans,
' CustomerData.SampleResults or Crops, so those collections reflect the latest successful fetch.
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Partial Public Class BBCoreWSHelper


#Region "Moving Jobs"


    ' 7677
    Public Shared Function MoveJobsToNewField(ByVal OwnerGUID As String, ByVal PlannedCrops As String, ByVal MoveAllJobs As String, _
                                              ByVal OldFieldDescription As String, ByVal NewFieldDescription As String, ByVal NewFieldGUID As String) As Boolean

        ' UserGuid is shared by the whole class, so the first call that finds it empty logs in
        ' with the stored settings credentials and every later call reuses that value; nothing in
        ' this file resets it.
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        ' An empty UserGuid after the login attempt means no session, so the move is not attempted
        ' and False tells the caller nothing changed.
        If UserGuid <> "" Then
            ' Both field descriptions and the new field's GUID go to the service; PlannedCrops and
            ' MoveAllJobs are passed as strings exactly as given, with no parsing here.
            Return BlackBoxCoreWebService.MoveJobsToNewField(APIKey, UserGuid, OwnerGUID, PlannedCrops, MoveAllJobs, _
                                                             OldFieldDescription, NewFieldDescription, NewFieldGUID)
        Else
            Return False
        End If


    End Function

#End Region

#Region "Log files"

    Public Shared Function GetListOfLogFiles(ByVal OwnerGUID As String) As String()

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.GetListOfLogFiles(APIKey, UserGuid, OwnerGUID)
        Else
            ' Returns Nothing rather than an empty array when there is no session, so callers must
            ' test for Nothing before iterating the list.
            Return Nothing
        End If

    End Function

    Public Shared Function ReadStealthLogFile(ByVal OwnerGUID As String, ByVal FileName As String) As String

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.ReadStealthLogFile(APIKey, UserGuid, OwnerGUID, FileName)
        Else
            ' An empty string here cannot be told apart from a log file that is itself empty.
            Return ""
        End If

    End Function

    Public Shared Function DeleteLogFile(ByVal OwnerGUID As String, ByVal FileName As String) As String

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.DeleteLogFile(APIKey, UserGuid, OwnerGUID, FileName)
        Else
            ' "FAILED" is the local sentinel for no session; any other string comes straight from
            ' the service's delete call.
            Return "FAILED"
        End If

    End Function

#End Region

#Region "Editing Jobs"

    ''' <summary>
    ''' The planted and harvested dates travel as strings and are not parsed or validated locally;
    ''' NumberOfPasses and the constituent name and id are forwarded unchanged.
    ''' </summary>
    Public Shared Function EditJobDetailsNew(ByVal OwnerGUID As String, ByVal PlannedCropId As String, ByVal sCropPlantedDate As String, _
                                             ByVal sCropHarvestedDate As String, sVarietyDescriptor As String, _
                                             NumberOfPasses As Double, ConstituentName As String, ConstituentId As String) As Boolean

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.EditJobDetailsNew(APIKey, UserGuid, OwnerGUID, PlannedCropId, sCropPlantedDate, sCropHarvestedDate, _
                    sVarietyDescriptor, NumberOfPasses, ConstituentName, ConstituentId)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Fields are identified here only by their old and new descriptions, whereas
    ''' MoveJobsToNewField and MoveSingleJobToNewField also pass the target field's GUID.
    ''' </summary>
    Public Shared Function MoveJobToField(ByVal OwnerGUID As String, ByVal JobId As String, ByVal OldFieldDescription As String, ByVal NewFieldDescription As String) As Boolean

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.MoveJobToField(APIKey, UserGuid, OwnerGUID, JobId, OldFieldDescription, NewFieldDescription)
        Else
            Return False
        End If

    End Function

#End Region

#Region "Scout files"

    ''' <summary>
    ''' OwnerGUID arrives as Object and is converted with CStr for the call; the reply is split on
    ''' '|', so "a|b" gives two names, while an empty reply gives a one-element array holding "".
    ''' </summary>
    Public Shared Function GetListOfScoutFiles(ByVal OwnerGUID As Object) As String()

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.GetListOfScoutFiles(APIKey, UserGuid, CStr(OwnerGUID)).Split("|")
        Else
            Return Nothing
        End If

    End Function

    Public Shared Function GetMasterRecordFile(ByVal OwnerGUID As String) As String

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            ' The master record file is returned as the service's raw string, or "" when there is
            ' no session.
            Return BlackBoxCoreWebService.GetMasterRecordFile(APIKey, UserGuid, OwnerGUID)
        Else
            Return ""
        End If

    End Function

    Public Shared Function GetScoutFile(ByVal OwnerGUID As String, ByVal FileName As String) As String

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.GetScoutFile(APIKey, UserGuid, OwnerGUID, FileName)
        Else
            Return ""
        End If

    End Function

    Public Shared Function ZipXMLFilesForDownload(ByVal OwnerGUID As String) As String

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            ' Whatever string the service returns for the zip request is handed back unchanged; ""
            ' means no session.
            Return BlackBoxCoreWebService.ZipXMLFilesForDownload(APIKey, UserGuid, OwnerGUID)
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Forwards the old and new file names so the service can update stored boundary references;
    ''' False when there is no session.
    ''' </summary>
    Public Shared Function UpdateBoundaryPositionsWithNewFilename(ByVal OwnerGUID As String, ByVal OldFileName As String, ByVal NewFileName As String) As Boolean

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.UpdateBoundaryPositionsWithNewFilename(APIKey, UserGuid, OwnerGUID, OldFileName, NewFileName)
        Else
            Return False
        End If

    End Function

#End Region

#Region "Moving Single Jobs"

    ' 7677
    Public Shared Function MoveSingleJobToNewField(ByVal OwnerGUID As String, ByVal PlannedCropId As String, ByVal NewFieldDescription As String, ByVal NewFieldGUID As String) As Boolean


        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        ' Moves one job identified by PlannedCropId, unlike MoveJobsToNewField, which takes a
        ' PlannedCrops string and a MoveAllJobs flag.
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.MoveSingleJobToNewField(APIKey, UserGuid, OwnerGUID, PlannedCropId, NewFieldDescription, NewFieldGUID)
        Else
            Return False
        End If


    End Function

    Public Shared Function GetJobIdFromSoilSampleId(ByVal SoilSampleId As Long) As Long

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.GetJobIdFromSoilSampleId(APIKey, UserGuid, SoilSampleId)
        Else
            ' -1 is the value returned when there is no session, so callers can treat a negative
            ' id as failure.
            Return -1
        End If

    End Function

#End Region

#Region "pH stuff"


    ''' <summary>
    ''' Fills CustomerData.SamplePlans for one field and returns nothing; a fixed value of 1 is
    ''' passed alongside FieldName to the plan query.
    ''' </summary>
    Public Shared Sub GetSoiLSamplePlansByStatusAndField(ByVal FieldName As String)
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Dim result As String = BlackBoxCoreWebService.GetListOfSoiLSamplePlansForpHMappingByStatusAndField(APIKey, UserGuid, 1, FieldName)

            ' Each ';'-separated record holds five comma fields in order: planned crop id, sample
            ' plan ref, planned date in UK format, planned year and status text.
            Dim AllSamplePlans() As String = result.Split(";")

            Dim PlannedCropId As Long = -1
            Dim SamplePlantRef As Long = -1
            Dim SamplePlannedDate As DateTime
            Dim SamplePlannedYear As Long
            Dim SamplePlantStatus As String = ""

            ' The clear happens only after a successful login, so when there is no session the
            ' previous field's plans stay in the list untouched.
            CustomerData.SamplePlans.Clear()

            For i As Integer = 0 To AllSamplePlans.Count - 1

                Dim PlanDetails() As String = AllSamplePlans(i).Split(",")


                ' Empty records are skipped; a trailing ';' in the reply, as in "r1;r2;", yields a
                ' final empty element that would otherwise fail to parse.
                If AllSamplePlans(i) <> "" Then

                    ' Convert.ToInt32 is used before widening to Long, so the id, ref and year
                    ' must be whole numbers within Int32 range or the conversion throws and stops
                    ' the loop.
                    PlannedCropId = Convert.ToInt32(PlanDetails(0))
                    SamplePlantRef = Convert.ToInt32(PlanDetails(1))
                    ' The UK-format date text is converted by DateHelper before it is stored with
                    ' the plan.
                    SamplePlannedDate = DateHelper.ConvertUKDateToLocalDate(PlanDetails(2))
                    SamplePlannedYear = Convert.ToInt32(PlanDetails(3))
                    SamplePlantStatus = PlanDetails(4)

                    ' The field name passed in is stored with every plan, since the records
                    ' themselves carry no field column.
                    CustomerData.AddSamplePlan(FieldName, PlannedCropId, SamplePlannedDate, SamplePlantRef, SamplePlannedYear, SamplePlantStatus)

                End If

            Next

        End If

    End Sub


    ''' <summary>
    ''' SampleRef and the UK date string are forwarded as text; only the pH value is numeric.
    ''' </summary>
    Public Shared Function SetSampleResultsForpH(ByVal PlannedCropID As Long, ByVal SampleRef As String, _
                                                 ByVal SampleDateUK As String, ByVal SamplePHValue As Single) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.SetSampleResultsForpH(APIKey, UserGuid, PlannedCropID, SampleRef, SampleDateUK, SamplePHValue)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Loads the pH results for one planned crop into CustomerData.SampleResults and reports
    ''' whether a non-empty reply was received.
    ''' </summary>
    Public Shared Function GetSampleResultsForpH(ByVal PlannedCropId As Long) As Boolean

        Dim returnBool As Boolean
        Dim result As String = ""

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)

        End If

        If UserGuid <> "" Then

            result = BlackBoxCoreWebService.GetListOfSoiLSampleSampleResultsForpH(APIKey, UserGuid, PlannedCropId)

            ' An empty reply returns False without clearing SampleResults, so results from an
            ' earlier crop remain in the list.
            If result = "" Then
                returnBool = False
            Else

                ' Each record holds longitude, latitude, sample ref and pH value, in that order,
                ' separated by commas.
                Dim AllResultPlans() As String = result.Split(";")
                CustomerData.SampleResults.Clear()
                For i As Integer = 0 To AllResultPlans.Count - 1

                    Dim ResultDetails() As String = AllResultPlans(i).Split(",")

                    If AllResultPlans(i) <> "" Then
                        Dim SampleResult As New SampleResult
                        SampleResult.Longitude = Convert.ToDouble(ResultDetails(0))
                        SampleResult.Latitude = Convert.ToDouble(ResultDetails(1))
                        SampleResult.SampleRef = Convert.ToInt32(ResultDetails(2))
                        ' The Single is widened to Double for Math.Round and the result narrowed
                        ' back; for example 6.27 becomes 6.3.
                        SampleResult.SamplePhValue = Math.Round(Convert.ToSingle(ResultDetails(3)), 1)

                        CustomerData.SampleResults.Add(SampleResult)
                    End If
                Next

                ' True is returned once a non-empty reply is parsed, even if every record in it
                ' was empty and nothing was added.
                returnBool = True
            End If
        Else
            returnBool = False
        End If

        Return returnBool

    End Function

#End Region

#Region "pHMagK stuff"

    ''' <summary>
    ''' The four nutrient values are forwarded in the order B, K, Mg, pH, following the service
    ''' call's parameter order.
    ''' </summary>
    Public Shared Function SetSampleResultsForPKMgpH(ByVal PlannedCropID As Long, ByVal SampleRef As String, _
                                                 ByVal SampleDateUK As String, ByVal SampleBValue As Single, ByVal SampleKValue As Single, _
                                                 ByVal SampleMgValue As Single, ByVal SamplepHValue As Single) As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.SetSampleResultsForPKMgpH(APIKey, UserGuid, PlannedCropID, SampleRef, SampleDateUK, SampleBValue, SampleKValue, SampleMgValue, SamplepHValue)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Same flow as GetSampleResultsForpH, but each record carries seven fields, and an empty reply
    ''' likewise leaves earlier SampleResults in place.
    ''' </summary>
    Public Shared Function GetSampleResultsForpHMgK(ByVal PlannedCropId As Long) As Boolean
        Dim result As String = ""
        Dim returnBool As Boolean
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)

        End If

        If UserGuid <> "" Then

            result = BlackBoxCoreWebService.GetListOfSoiLSampleSampleResultsForPKMgpH(APIKey, UserGuid, PlannedCropId)

            If result = "" Then
                returnBool = False
            Else

                Dim AllResultPlans() As String = result.Split(";")
                CustomerData.SampleResults.Clear()
                For i As Integer = 0 To AllResultPlans.Count - 1

                    Dim ResultDetails() As String = AllResultPlans(i).Split(",")

                    If AllResultPlans(i) <> "" Then
                        Dim SampleResult As New SampleResult
                        ' Field order is longitude, latitude, sample ref, then P, K, Mg and pH;
                        ' every nutrient is rounded to one decimal place, so a reply value of
                        ' 24.36 is stored as 24.4.
                        SampleResult.Longitude = Convert.ToDouble(ResultDetails(0))
                        SampleResult.Latitude = Convert.ToDouble(ResultDetails(1))
                        SampleResult.SampleRef = Convert.ToInt32(ResultDetails(2))
                        SampleResult.SamplePValue = Math.Round(Convert.ToSingle(ResultDetails(3)), 1)

                        SampleResult.SampleKValue = Math.Round(Convert.ToSingle(ResultDetails(4)), 1)
                        SampleResult.SampleMgValue = Math.Round(Convert.ToSingle(ResultDetails(5)), 1)
                        SampleResult.SamplePhValue = Math.Round(Convert.ToSingle(ResultDetails(6)), 1)

                        CustomerData.SampleResults.Add(SampleResult)
                    End If
                Next

                returnBool = True
            End If
        Else
            returnBool = False
        End If

        Return returnBool
    End Function

#End Region

#Region "Crops"


    ''' <summary>
    ''' Fetches the detail string for one planned crop, pushes each matching record into Crops and
    ''' returns the raw reply, "" when there is no session or the service returns nothing.
    ''' </summary>
    Public Shared Function UpdateCrops(ByVal PlannedCropID As Long) As String
        Dim acrop As String = ""
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)

        End If

        If UserGuid <> "" Then
            acrop = BlackBoxCoreWebService.GetCropsDetail(APIKey, UserGuid, PlannedCropID)
            ' An empty reply is returned at once, so Crops is left unchanged.
            If acrop = "" Then
                Return acrop
            End If
            ' Records are split on ';' and each is expected to carry 38 comma fields: the crop id
            ' followed by 37 numeric values.
            Dim AllResultPlans() As String = acrop.Split(";")
            Dim CropDetails() As String
            For i As Integer = 0 To AllResultPlans.Count - 1
                CropDetails = AllResultPlans(i).Split(",")
                Dim cP As Single
                Dim cK As Single
                Dim cPH As Single
                Dim cMG As Single
                Dim NRate As Single
                Dim PRate As Single
                Dim KRate As Single
                Dim MgRate As Single
                Dim marginN As Single
                Dim marginP As Single
                Dim marginK As Single
                Dim marginMg As Single
                Dim acidity As Single
                Dim nv As Single
                Dim pv As Single
                Dim kv As Single
                Dim mgv As Single
                Dim fNForPDate As Single
                Dim fPForPDate As Single
                Dim fKForPDate As Single
                Dim fMgForPDate As Single
                Dim tNForPDate As Single
                Dim tPForPDate As Single
                Dim tKForPDate As Single
                Dim tMgForPDate As Single
                Dim excessP As Single
                Dim excessK As Single
                Dim excessMg As Single
                Dim deficitP As Single
                Dim deficitK As Single
                Dim deficitMg As Single
                Dim planP As Single
                Dim planK As Single
                Dim planMg As Single
                Dim extra1 As Single
                Dim extra2 As Single
                Dim extra3 As Single
                If AllResultPlans(i) <> "" Then
                    ' Only records whose first field equals PlannedCropID are applied; records for
                    ' other crops in the same reply are ignored.
                    If CSng(Convert.ToInt32(CropDetails(0))) = CSng(PlannedCropID) Then
                        ' Fields 1 to 37 are read by position, so a record with fewer than 38
                        ' fields throws on the first missing index before UpdateCrop is called.
                        cP = Convert.ToSingle(CropDetails(1)) 'cP 'PCropAvailableP, 0)
                        cK = Convert.ToSingle(CropDetails(2)) 'K  'PCropAvailableK, 0)
                        cPH = Convert.ToSingle(CropDetails(3)) 'pH  'PCropAvailablepH, 0)
                        cMG = Convert.ToSingle(CropDetails(4)) 'Mg  'PCropAvailableMg, 0)
                        NRate = Convert.ToSingle(CropDetails(5))  '?  'PCropApplicationRateN, 0)
                        PRate = Convert.ToSingle(CropDetails(6))  '?  'PCropApplicationRateP2O5, 0)
                        KRate = Convert.ToSingle(CropDetails(7)) '?  'PCropApplicationRateK2O, 0)
                        MgRate = Convert.ToSingle(CropDetails(8))  '?  'PCropApplicationRateMgO, 0)
                        marginN = Convert.ToSingle(CropDetails(9))  '?  'PCropEconomicRemovalN, 0)
                        marginP = Convert.ToSingle(CropDetails(10))  '?  'PCropEconomicRemovalP2O5, 0)
                        marginK = Convert.ToSingle(CropDetails(11))  '?  'PCropEconomicRemovalK2O, 0)
                        marginMg = Convert.ToSingle(CropDetails(12))  '?  'PCropEconomicRemovalMgO, 0)
                        acidity = Convert.ToSingle(CropDetails(13))   '?  'PCropAcidityFactor, 0)
                        nv = Convert.ToSingle(CropDetails(14))  '?  'PCropNitrogenValue, 0)
                        pv = Convert.ToSingle(CropDetails(15))  '?  'PCropPhosphateValue, 0)
                        kv = Convert.ToSingle(CropDetails(16))  '?  'PCropPotashValue, 0)
                        mgv = Convert.ToSingle(CropDetails(17))  '?  'PCropMagnesiumValue, 0)
                        fNForPDate = Convert.ToSingle(CropDetails(18)) '?  'PCropNitrogenForRemoval, 0)
                        fPForPDate = Convert.ToSingle(CropDetails(19))  '?  'PCropP2O5ForRemoval, 0)
                        fKForPDate = Convert.ToSingle(CropDetails(20))  '?  'PCropK2OForRemoval, 0)
                        fMgForPDate = Convert.ToSingle(CropDetails(21)) '?  'PCropMgORForRemoval, 0)
                        tNForPDate = Convert.ToSingle(CropDetails(22))  '?  'PCropNRequired, 0)
                        tPForPDate = Convert.ToSingle(CropDetails(23))  '?  'PCropP2O5Required, 0)
                        tKForPDate = Convert.ToSingle(CropDetails(24))  '?  'PCropK2ORequired, 0)
                        tMgForPDate = Convert.ToSingle(CropDetails(25))  '?  'PCropMgORequired, 0)
                        excessP = Convert.ToSingle(CropDetails(26)) '?  'PCropP2O5Excess, 0)
                        excessK = Convert.ToSingle(CropDetails(27))  '?  'PCropK2OExcess, 0)
                        excessMg = Convert.ToSingle(CropDetails(28)) '?  'PCropMgOExcess, 0)
                        deficitP = Convert.ToSingle(CropDetails(29))  '?  'PCropP2O5Deficit, 0)
                        deficitK = Convert.ToSingle(CropDetails(30)) '?  'PCropK2ODeficit, 0)
                        deficitMg = Convert.ToSingle(CropDetails(31))  '?  'PCropMgODeficit, 0)
                        planP = Convert.ToSingle(CropDetails(32))  '?  'PCropP2O5ManureNeeded, 0)
                        planK = Convert.ToSingle(CropDetails(33))  '?  'PCropK2OManureNeeded, 0)
                        planMg = Convert.ToSingle(CropDetails(34))  '?  'PCropMgOManureNeeded, 0)
                        extra1 = Convert.ToSingle(CropDetails(35))
                        extra2 = Convert.ToSingle(CropDetails(36))
                        extra3 = Convert.ToSingle(CropDetails(37))

                        ' All 37 values go to Crops.UpdateCrop in the same order they were read,
                        ' once for each matching record.
                        Crops.UpdateCrop(PlannedCropID, cP, cK, cPH, cMG, NRate, PRate, KRate, MgRate, marginN, marginP, marginK, marginMg, acidity, nv, pv, kv, mgv, fNForPDate, fPForPDate, fKForPDate, fMgForPDate, tNForPDate, tPForPDate, tKForPDate, tMgForPDate, excessP, excessK, excessMg, deficitP, deficitK, deficitMg, planP, planK, planMg, extra1, extra2, extra3)
                    End If

                End If

            Next
        End If
        ' The unparsed reply string is returned to the caller whether or not any record matched.
        Return acrop
    End Function

#End Region

#Region "Lime products"

    ''' <summary>
    ''' Creates the lime product first and then adds each range row against the id the service
    ''' returned, so the ranges depend on product creation succeeding.
    ''' </summary>
    Public Shared Function AddLimeProduct(ByVal ProductName As String, ByVal NeutralisingValue As Single, ByVal Fineness As Single, _
                                          ByVal ProductType As Short, ByVal Cost As Single, ByVal Ranges As List(Of LimeProductsRange)) As Boolean

        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Dim ProductId As Integer = BlackBoxCoreWebService.AddLimeProduct(APIKey, UserGuid, ProductName, NeutralisingValue, Fineness, ProductType, Cost)
            ' A ProductId of -1 means creation failed, so no ranges are sent and the method falls
            ' through to return False.
            If ProductId <> -1 Then
                For i As Integer = 0 To Ranges.Count - 1
                    ' Lower, Higher and Rate are converted with CSng for the call, and the result
                    ' of each range call is not checked.
                    BlackBoxCoreWebService.AddLimeProductRangeItem(APIKey, UserGuid, ProductId, CSng(Ranges(i).Lower), CSng(Ranges(i).Higher), CSng(Ranges(i).Rate))
                Next
                ' True is returned once every range call has been made; an empty Ranges list still
                ' yields True with a product that has no range rows.
                Return True
            End If
        End If

        ' Reached when there is no session or product creation returned -1.
        Return False

    End Function

#End Region


End Class
