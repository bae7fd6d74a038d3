' Builds paging and sort requests for the template query and runs it for the logged-in user's
' company and group, returning either one page of templates or whether the group has any at all.
' Callers count pages from 1, and GetPageable converts them to the API's zero-based pages.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class TemplateHandler

    Public Shared Function GetPageableById(pageNumber As Integer, pageSize As Integer) As Pageable
        Return GetPageable(pageNumber, pageSize, "id", "asc")
    End Function

    Public Shared Function GetPageableByName(pageNumber As Integer, pageSize As Integer) As Pageable
        Return GetPageable(pageNumber, pageSize, "name", "asc")
    End Function

    ''' <summary>
    ''' Returns list of templates from API
    ''' </summary>
    Public Shared Function GetVrTemplates(pageable As Pageable, Optional nameSearch As String = Nothing) As List(Of VRTemplateDTO)
        Dim userContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of PageVRTemplateDTO) = ExceptionHandling.HandleRequest(Of PageVRTemplateDTO)(
           Function() BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(userContext.Company.Id, userContext.Group.Id, pageable, nameSearch))

        ' A failed request returns Nothing rather than an empty list, so callers must check for
        ' it.
        If response.isSuccessful = False Then
            Return Nothing
        End If

        Return response.getData.Content
    End Function

    Public Shared Function CheckLimeTemplates() As Boolean
        Dim userContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' Page 0 with size Integer.MaxValue and no sort asks for every template in one page, and
        ' no name filter is passed, so any template in the group counts.
        Dim pageable As Pageable = New Pageable(0, Integer.MaxValue, CType(Nothing, List(Of String)))
        Dim response As APIResponsePayload(Of PageVRTemplateDTO) = ExceptionHandling.HandleRequest(Of PageVRTemplateDTO)(
           Function() BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(userContext.Company.Id, userContext.Group.Id, pageable, CType(Nothing, String)))

        If response.isSuccessful = False Then
            Return False
        End If

        If response.getData.Content.Count = 0 Then
            Return False
        End If

        Return True
    End Function

    Private Shared Function GetPageable(pageNumber As Integer, pageSize As Integer, sortColumnName As String, sortDirection As String) As Pageable
        Dim sortList As New List(Of String)
        ' Sort entries take the form "column,direction", for example "name,asc".
        sortList.Add(sortColumnName & "," & sortDirection)

        ' Page 1 becomes API page 0; a pageNumber of 0 would be sent as -1.
        Return New Pageable(pageNumber - 1, pageSize, sortList)
    End Function

End Class
