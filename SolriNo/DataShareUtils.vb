' Decides what a receiving team may see of another team's customers, farms and fields through data
' shares. Permission checks and share-attribute lookups fetch the customer's or farm's data share
' through BlackBoxAPI, wrapped in ExceptionHandling.HandleRequest. The attribute lookups then use
' that share's TeamSharedWithId and Id in a second request. The filter functions take a
' FarmDataShareDTO that has already been fetched and cut lists of map types, job types, jobs and
' maps down to the job types the share includes. When there is no share, or the share covers all
' job and map types, they pass everything through. A permission value can also be turned into
' display text.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class DataShareUtils
    ''' <summary>
    ''' Fetches the customer's data share in one request and reports whether its permission type is
    ''' one of the required ones. For example, a READ share checked against a list holding FULL and
    ''' GREEN gives False.
    ''' </summary>
    Public Shared Function hasValidCustomerShare(customer As CustomerDTO, requiredSharePermissions As List(Of FarmDataShareDTO.DataSharePermissionTypeEnum))
        Dim customerDataShare = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForCustomer(customer.Team.Id, customer.Id), Nothing, True, False).getData
        Return requiredSharePermissions.Contains(customerDataShare.DataSharePermissionType)
    End Function

    ''' <summary>
    ''' Runs the same check as hasValidCustomerShare, but looks the share up for the farm, still
    ''' keyed by the customer's team id.
    ''' </summary>
    Public Shared Function hasValidFarmShare(customer As CustomerDTO, farm As FarmDTO, requiredSharePermissions As List(Of FarmDataShareDTO.DataSharePermissionTypeEnum))
        Dim farmDataShare = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForFarm(customer.Team.Id, farm.Id), Nothing, True, False).getData
        Return requiredSharePermissions.Contains(farmDataShare.DataSharePermissionType)
    End Function

    ''' <summary>
    ''' Makes no request, so the share passed in must already be fetched, such as the dataShareInfo
    ''' kept beside a customer or farm.
    ''' </summary>
    Public Shared Function hasValidShare(selectedCustomerDataShareInfo As FarmDataShareDTO, requiredSharePermissions As List(Of FarmDataShareDTO.DataSharePermissionTypeEnum)) As Boolean
        Return requiredSharePermissions.Contains(selectedCustomerDataShareInfo.DataSharePermissionType)
    End Function

    ''' <summary>
    ''' Takes two requests in order, because the customer's share must be known first: its
    ''' TeamSharedWithId and Id select the attributes.
    ''' </summary>
    Public Shared Function getCustomerShareAttributesForDataShare(customer As CustomerDTO) As CustomerShareAttributesDTO
        Dim customerDataShare = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForCustomer(customer.Team.Id, customer.Id), Nothing, False, False).getData

        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerShareAttributesControllerApi.GetCustomerShareAttributesForDataShare(customerDataShare.TeamSharedWithId, customerDataShare.Id), Nothing, False, False)
        ' An unsuccessful attribute request gives Nothing, so callers must handle a missing
        ' result.
        If response.isSuccessful Then
            Return response.getData
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Follows the same two-step lookup as getCustomerShareAttributesForDataShare, starting from
    ''' the farm's share.
    ''' </summary>
    Public Shared Function getFarmShareAttributesForDataShare(customer As CustomerDTO, farm As FarmDTO) As FarmShareAttributesDTO
        Dim farmDataShare = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForFarm(customer.Team.Id, farm.Id), Nothing, False, False).getData

        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmShareAttributesControllerApi.GetFarmShareAttributesForDataShare(farmDataShare.TeamSharedWithId, farmDataShare.Id), Nothing, False, False)
        If response.isSuccessful Then
            Return response.getData
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Field attributes come from the farm's share rather than a field-level share. The second
    ''' request narrows them by field.Id.
    ''' </summary>
    Public Shared Function getFieldShareAttributesForDataShare(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO) As FieldShareAttributesDTO
        Dim farmDataShare = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForFarm(customer.Team.Id, farm.Id), Nothing, False, False).getData

        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldShareAttributesControllerApi.GetFieldShareAttributesForDataShare(farmDataShare.TeamSharedWithId, farmDataShare.Id, field.Id), Nothing, False, False)
        If response.isSuccessful Then
            Return response.getData
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Returns a new list, in the original order, holding the map types the share allows. When
    ''' there is no share, or all job and map types are shared, it returns the input list itself.
    ''' </summary>
    Public Shared Function filterDataShareFarmMapData(farmDataShare As FarmDataShareDTO, mapTypesInFarm As List(Of FarmMapTypeDTO)) As List(Of FarmMapTypeDTO)
        ' A Nothing share is treated as sharing everything, so callers without share info see
        ' every entry.
        If farmDataShare Is Nothing OrElse farmDataShare.ShareAllJobMapTypes Then

            Return mapTypesInFarm

        Else
            ' Only APPLIED map types are tested, and every other type is kept. Descriptions are
            ' compared with case-sensitive Equals, so "ph" would not count as "pH".
            Return mapTypesInFarm.Where(Function(mapType)
                                            If mapType.Type = FarmMapTypeDTO.TypeEnum.APPLIED Then
                                                ' These four descriptions pass on CULTIVATE alone;
                                                ' without it they fall to the APPLY rule below. For
                                                ' example, with IncludedJobTypes holding only APPLY,
                                                ' "Deep" fails this test, is not "pH", and is kept
                                                ' because APPLY is present.
                                                If (mapType.Description.Equals("Altitude") OrElse
                                                    mapType.Description.Equals("Deep") OrElse
                                                    mapType.Description.Equals("Shallow3") OrElse
                                                    mapType.Description.Equals("Shallow")) AndAlso farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.CULTIVATE) Then

                                                    Return True
                                                End If
                                                ' An applied pH map needs ANALYSE, and an applied
                                                ' map of any other description needs APPLY. With
                                                ' only CULTIVATE included, a pH map and any applied
                                                ' map outside the four descriptions above are both
                                                ' dropped.
                                                If mapType.Description.Equals("pH") AndAlso Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.ANALYSE) Then
                                                    Return False
                                                ElseIf Not mapType.Description.Equals("pH") AndAlso Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.APPLY) Then
                                                    Return False
                                                End If
                                            End If
                                            Return True
                                        End Function).ToList()
        End If
    End Function

    ''' <summary>
    ''' Keeps a job type only when its matching included job type is present: LIME needs REGULARLIME
    ''' and CULTIVATE needs CULTIVATE. The same pass-through applies when there is no share or all
    ''' types are shared.
    ''' </summary>
    Public Shared Function filterDataShareFarmJobData(farmDataShare As FarmDataShareDTO, jobTypesInFarm As List(Of FarmJobTypeDTO)) As List(Of FarmJobTypeDTO)
        If farmDataShare Is Nothing OrElse farmDataShare.ShareAllJobMapTypes Then

            Return jobTypesInFarm

        Else
            Return jobTypesInFarm.Where(Function(jobType)
                                            If jobType.Type = FarmJobTypeDTO.TypeEnum.LIME Then
                                                If Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.REGULARLIME) Then
                                                    Return False
                                                End If
                                            ElseIf jobType.Type = FarmJobTypeDTO.TypeEnum.CULTIVATE Then
                                                If Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.CULTIVATE) Then
                                                    Return False
                                                End If
                                            ElseIf jobType.Type = FarmJobTypeDTO.TypeEnum.ANALYSE Then
                                                ' ANALYSE entries described "Lime Year 1" or "Lime
                                                ' Year 2" depend on PHANALYSIS, and all other
                                                ' ANALYSE entries depend on SOILANALYSIS. For
                                                ' example, a share that includes SOILANALYSIS but
                                                ' not PHANALYSIS keeps a "Lime Year 1" job type out.
                                                If jobType.Description.Equals("Lime Year 1") OrElse jobType.Description.Equals("Lime Year 2") Then
                                                    If Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.PHANALYSIS) Then
                                                        Return False
                                                    End If
                                                ElseIf Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.SOILANALYSIS) Then
                                                    Return False
                                                End If
                                            End If
                                            ' Job types not named in the rules above are kept.
                                            Return True
                                        End Function).ToList()
        End If
    End Function


    ''' <summary>
    ''' Works like filterDataShareFarmJobData, except that a job whose operator is a member of the
    ''' receiving team is kept whatever its type.
    ''' </summary>
    Public Shared Function filterDataShareJobData(farmDataShare As FarmDataShareDTO, jobs As List(Of JobDTO)) As List(Of JobDTO)
        If farmDataShare Is Nothing OrElse farmDataShare.ShareAllJobMapTypes Then
            Return jobs
        Else
            ' If the job that is shared is created by a user in the team other than the one currently logged in.
            Dim pageable As New Pageable(0, 1000, New List(Of String) From {"firstName,asc", "lastName,asc"})
            ' Fetches the members of the team the share is with as one page, sorted by first then
            ' last name. Only users in that page count as members below.
            Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.appUserControllerApi.GetUsersInTeam(farmDataShare.TeamSharedWithId, pageable, "com.alririagps.blackboxapi.model.appuser.AppUserDTO"), Nothing, True, True)

            ' If the member lookup fails, every job is hidden rather than shown unfiltered.
            If Not response.isSuccessful Then
                Return New List(Of JobDTO)
            End If

            Dim usersInTeam = response.getData

            ' The ids are gathered once, so each job's membership check is a lookup in this list.
            Dim userIdsInTeam = usersInTeam.Content.Select(Function(appUser) appUser.Id).ToList()


            ' A job with no operator cannot pass the membership test, so it goes through the job
            ' type rules.
            Return jobs.Where(Function(job)
                                  ' If the logged in user created this job, then allow them to see it, regardless of the job type.
                                  If job.Summary.[Operator] IsNot Nothing AndAlso userIdsInTeam.Contains(job.Summary.[Operator].Id) Then

                                      Return True

                                      ' If the logged in user didn't create the job, then filter the jobs based on the job types they are allowed to see.
                                  Else
                                      ' These rules match filterDataShareFarmJobData but read
                                      ' JobType and the job's own Description. A job type not
                                      ' covered here is kept.
                                      If job.JobType = JobDTO.JobTypeEnum.LIME Then
                                          If Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.REGULARLIME) Then
                                              Return False
                                          End If
                                      ElseIf job.JobType = JobDTO.JobTypeEnum.CULTIVATE Then
                                          If Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.CULTIVATE) Then
                                              Return False
                                          End If
                                      ElseIf job.JobType = JobDTO.JobTypeEnum.ANALYSE Then
                                          If job.Description.Equals("Lime Year 1") OrElse job.Description.Equals("Lime Year 2") Then
                                              If Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.PHANALYSIS) Then
                                                  Return False
                                              End If
                                          ElseIf Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.SOILANALYSIS) Then
                                              Return False
                                          End If
                                      End If
                                  End If
                                  Return True
                              End Function).ToList()
        End If
    End Function

    ''' <summary>
    ''' Applies the same APPLIED-map rules as filterDataShareFarmMapData to individual maps, reading
    ''' MapType instead of Type.
    ''' </summary>
    Public Shared Function filterDataShareMapData(farmDataShare As FarmDataShareDTO, maps As List(Of MapDTO)) As List(Of MapDTO)
        If farmDataShare Is Nothing OrElse farmDataShare.ShareAllJobMapTypes Then
            Return maps
        Else
            Return maps.Where(Function(map)
                                  If map.MapType = MapDTO.MapTypeEnum.APPLIED Then
                                      If (map.Description.Equals("Altitude") OrElse
                                          map.Description.Equals("Deep") OrElse
                                          map.Description.Equals("Shallow3") OrElse
                                          map.Description.Equals("Shallow")) AndAlso farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.CULTIVATE) Then

                                          Return True
                                      End If
                                      If map.Description.Equals("pH") AndAlso Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.ANALYSE) Then
                                          Return False
                                      ElseIf Not map.Description.Equals("pH") AndAlso Not farmDataShare.IncludedJobTypes.Contains(FarmDataShareDTO.IncludedJobTypesEnum.APPLY) Then
                                          Return False
                                      End If
                                  End If
                                  Return True
                              End Function).ToList()
        End If
    End Function

    ''' <summary>
    ''' Gives the display text for a permission type. Any value other than FULL, GREEN or READ
    ''' yields an empty string.
    ''' </summary>
    Public Shared Function dataSharePermissionsToString(dataSharePermission As FarmDataShareDTO.DataSharePermissionTypeEnum) As String
        Select Case dataSharePermission
            Case FarmDataShareDTO.DataSharePermissionTypeEnum.FULL
                Return "Full Access"
            Case FarmDataShareDTO.DataSharePermissionTypeEnum.GREEN
                Return "Restricted Access"
            Case FarmDataShareDTO.DataSharePermissionTypeEnum.READ
                Return "Read Only"
            Case Else
                Return ""
        End Select
    End Function
End Class
