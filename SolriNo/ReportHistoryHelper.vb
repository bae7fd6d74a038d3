''' <summary>
''' Keeps two shared lists of report history records, one for pH and one for PKMg, and answers
''' lookups over them. The pH list drives the customer, farm and field pickers. Each picker returns
''' distinct names in order of first appearance, narrowed by the names chosen at the level above.
''' CheckForDuplicates then sets IncludeInReport on the pH records of one customer and farm, while
''' the PKMg list is searched by job id and nutrient to find a record's position.
''' </summary>
Public Class ReportHistoryHelper
    ''' <summary>
    ''' Shared by all callers, so every lookup below reads whatever this list holds at the moment of
    ''' the call.
    ''' </summary>
    Public Shared ReportpHList As New List(Of ReportpHHistoryRecord)

    Public Shared ReportPKMgList As New List(Of ReportPKMgHistoryRecord)

    Public Shared Function GetListOfCustomers() As List(Of String)
        Dim ThisReportList As New List(Of String)

        ' Each record is checked against the names gathered so far, so the result keeps
        ' first-appearance order and is empty when the pH list is empty.
        For i = 0 To ReportpHList.Count - 1
            Dim bAlreadyInList As Boolean = False
            For j = 0 To ThisReportList.Count - 1
                If ReportpHList(i).CustomerName = ThisReportList(j) Then
                    bAlreadyInList = True
                    Exit For
                End If
            Next
            If bAlreadyInList = False Then
                ThisReportList.Add(ReportpHList(i).CustomerName)
            End If
        Next

        Return ThisReportList
    End Function

    Public Shared Function GetListOfFarmsForThisCustomer(ByVal CustomerName As String) As List(Of String)
        Dim ThisReportList As New List(Of String)

        For i = 0 To ReportpHList.Count - 1
            Dim bAlreadyInList As Boolean = False
            For j = 0 To ThisReportList.Count - 1
                If ReportpHList(i).FarmName = ThisReportList(j) And ReportpHList(i).CustomerName = CustomerName Then
                    bAlreadyInList = True
                    Exit For
                End If
            Next
            ' Records of other customers are skipped here; the customer test in the inner loop
            ' repeats the same filter.
            If bAlreadyInList = False And ReportpHList(i).CustomerName = CustomerName Then
                ThisReportList.Add(ReportpHList(i).FarmName)
            End If
        Next

        Return ThisReportList
    End Function

    Public Shared Function GetListOfFieldsForThisCustomerAndFarm(ByVal CustomerName As String, ByVal FarmName As String) As List(Of String)
        Dim ThisReportList As New List(Of String)

        For i = 0 To ReportpHList.Count - 1
            Dim bAlreadyInList As Boolean = False
            For j = 0 To ThisReportList.Count - 1
                If ReportpHList(i).FieldName = ThisReportList(j) And ReportpHList(i).CustomerName = CustomerName And ReportpHList(i).FarmName = FarmName Then
                    bAlreadyInList = True
                    Exit For
                End If
            Next
            If bAlreadyInList = False And ReportpHList(i).CustomerName = CustomerName And ReportpHList(i).FarmName = FarmName Then
                ThisReportList.Add(ReportpHList(i).FieldName)
            End If
        Next

        Return ThisReportList
    End Function

    Public Shared Sub CheckForDuplicates(ByVal CustomerName As String, ByVal FarmName As String, ByVal DatePeriodInDays As Long)
        Dim ThisReportList As New List(Of String)

        ' Walks backwards from the end, so for each field the record with the highest index stays
        ' included and earlier records for that field are excluded.
        For i = ReportpHList.Count - 1 To 0 Step -1
            Dim DiffDays As Long = -1

            ' Passing -1 leaves DiffDays at -1, which always passes the <= test, so every date
            ' counts; otherwise a record dated 30 days ago passes a period of 30 but not 29.
            If DatePeriodInDays <> -1 Then
                DiffDays = DateDiff(DateInterval.Day, ReportpHList(i).SamplePlanDate, Now)
            End If

            ' Records outside this customer, farm and period keep whatever IncludeInReport value
            ' they already had.
            If ReportpHList(i).CustomerName = CustomerName And
           ReportpHList(i).FarmName = FarmName And
           DiffDays <= DatePeriodInDays Then
                Dim bAlreadyInList As Boolean = False

                ReportpHList(i).IncludeInReport = True

                For j = 0 To ThisReportList.Count - 1
                    If ThisReportList(j) = ReportpHList(i).FieldName Then
                        bAlreadyInList = True
                    End If
                Next
                If bAlreadyInList Then
                    ReportpHList(i).IncludeInReport = False
                Else
                    ThisReportList.Add(ReportpHList(i).FieldName)
                End If
            End If
        Next
    End Sub

    '------------------------------------------------------------------------
    '     Name: GetPKMgIndexFromSamplePlanId
    '  Purpose: Searches the Report history for all pkmg records and finds the index of 
    '             all matched results based upon the supplied sample plan Id
    '           
    '   Inputs: long sampleplanid
    '  Globals: ReportPKMgList
    ' Retruns: long index  
    '   Calls: None
    'Called By: EditReports procedures
    ' Created: 27/8/07
    '------------------------------------------------------------------------
    Public Shared Function GetPKMgIndexFromSamplePlanId(ByVal SamplePlanId As Long, ByVal Nutrient As String)

        ' The argument is compared with SampleJobId together with Nutrient; the first matching
        ' position is returned, or -1 when none matches.
        For i = 0 To ReportPKMgList.Count - 1
            If ReportPKMgList(i).SampleJobId = SamplePlanId And ReportPKMgList(i).Nutrient = Nutrient Then
                Return i
            End If
        Next
        Return -1
    End Function


End Class
