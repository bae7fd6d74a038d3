' Wraps calls to BlackBoxCoreWebService for fertiliser, organic, crop and lime product lists, lime
' product edits and deletions, sampling jobs, pH and P/K/Mg summary records, job filenames and zip
' downloads. Every public member runs its body through ConnectionErrorUtil.withConnection. The
' list loaders and the lime edit and delete methods first log in when the shared UserGuid is
' empty. The list loaders then clear a shared in-memory list and refill it from a reply of
' semicolon-separated records with comma-separated fields. The remaining members send whatever
' UserGuid is already held, so they depend on an earlier login. Lime products cost one extra
' request per product to fetch their range values.
Partial Public Class BBCoreWSHelper

    ''' <summary>
    ''' No return type is declared, so this returns Object. The lambda yields the raw reply, or an
    ''' empty string when no session could be opened or the server sent nothing, and hands that to
    ''' ConnectionErrorUtil.withConnection.
    ''' </summary>
    Public Shared Function GetListOfFertProducts()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim retstr As String = ""

                                                      ' The session is opened lazily: LoginNew fills the
                                                      ' shared UserGuid only when it is empty, so later
                                                      ' calls reuse it. A failed login leaves it empty, so
                                                      ' the rest of the lambda is skipped.
                                                      If UserGuid = "" Then
                                                          UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      End If

                                                      If UserGuid <> "" Then
                                                          ' The shared list is emptied before the request, so
                                                          ' an empty reply, or a parse error part-way through,
                                                          ' leaves it empty or partly filled rather than
                                                          ' holding its previous contents.
                                                          FertProducts.ClearFertProductList()
                                                          retstr = BlackBoxCoreWebService.GetListOfFertProducts(APIKey, UserGuid)
                                                          ' An empty reply returns at once, leaving the
                                                          ' just-cleared list empty.
                                                          If retstr = "" Then Return ""
                                                          Dim RecList() As String
                                                          ' Records are split on semicolons and fields on
                                                          ' commas. For example, "12,Urea,46,N;" splits into
                                                          ' "12,Urea,46,N" and a trailing empty string.
                                                          RecList = retstr.Split(";")
                                                          Dim ProductId As Long
                                                          Dim ProductName As String
                                                          Dim NutrientCode As String
                                                          Dim ProductAmountPer1t As Single
                                                          For a = 0 To RecList.Count - 1
                                                              Dim Item = RecList(a).Split(",")
                                                              ' Empty records, such as the one after a trailing
                                                              ' semicolon, are skipped. Split runs before this
                                                              ' test, but on an empty string it only yields one
                                                              ' empty field, which is never read.
                                                              If RecList(a) <> "" Then
                                                                  ' Tracing the example gives ProductId 12,
                                                                  ' ProductName "Urea", ProductAmountPer1t 46 and
                                                                  ' NutrientCode "N". A record with fewer than four
                                                                  ' fields throws IndexOutOfRangeException, and
                                                                  ' ToInt32 throws on text outside Int32 range even
                                                                  ' though ProductId is Long.
                                                                  ProductId = Convert.ToInt32(Item(0))
                                                                  ProductName = Item(1)
                                                                  ' Convert.ToSingle parses with the current culture,
                                                                  ' so the decimal separator in the reply must match
                                                                  ' the machine's settings.
                                                                  ProductAmountPer1t = Convert.ToSingle(Item(2))
                                                                  NutrientCode = Item(3)
                                                                  FertProducts.AddProduct(ProductId, ProductName, ProductAmountPer1t, NutrientCode)
                                                              End If
                                                          Next
                                                      End If
                                                      Return retstr
                                                  End Function)
    End Function

    Public Shared Function GetListOfOrganicProducts()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim retstr As String = ""

                                                      ' This uses the same lazy login and clear-then-fill
                                                      ' steps as the fertiliser list, but each record has
                                                      ' five fields.
                                                      If UserGuid = "" Then
                                                          UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      End If

                                                      If UserGuid <> "" Then
                                                          OrganicProducts.ClearOrganicProductList()
                                                          retstr = BlackBoxCoreWebService.GetListOfOrganicProducts(APIKey, UserGuid)
                                                          If retstr = "" Then Return ""
                                                          Dim RecList() As String
                                                          RecList = retstr.Split(";")
                                                          Dim ProductId As Long
                                                          Dim ProductName As String
                                                          Dim ProductAmountPer1t As Single
                                                          Dim RateUnder100t As Single
                                                          Dim RateOver100t As Single
                                                          For a = 0 To RecList.Count - 1
                                                              Dim Item = RecList(a).Split(",")
                                                              If RecList(a) <> "" Then
                                                                  ProductId = Convert.ToInt32(Item(0))
                                                                  ProductName = Item(1)
                                                                  ProductAmountPer1t = Convert.ToSingle(Item(2))
                                                                  ' Fields 3 and 4 hold the two rates. For example,
                                                                  ' "7,Manure,25,30,20" gives ProductId 7, amount 25,
                                                                  ' RateUnder100t 30 and RateOver100t 20. A record
                                                                  ' with only four fields throws on Item(4).
                                                                  RateUnder100t = Convert.ToSingle(Item(3))
                                                                  RateOver100t = Convert.ToSingle(Item(4))
                                                                  OrganicProducts.AddProduct(ProductId, ProductName, ProductAmountPer1t, RateUnder100t, RateOver100t)
                                                              End If
                                                          Next
                                                      End If
                                                      Return retstr
                                                  End Function)
    End Function

    Public Shared Function GetListOfCrops()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim retstr As String = ""

                                                      If UserGuid = "" Then
                                                          UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      End If

                                                      If UserGuid <> "" Then
                                                          ' Crop records need only two fields, id and name;
                                                          ' any further fields are ignored.
                                                          Crops.ClearList()
                                                          retstr = BlackBoxCoreWebService.GetListOfCrops(APIKey, UserGuid)
                                                          If retstr = "" Then Return ""
                                                          Dim RecList() As String
                                                          RecList = retstr.Split(";")
                                                          Dim Id As Long
                                                          Dim Name As String
                                                          For a = 0 To RecList.Count - 1
                                                              Dim Item = RecList(a).Split(",")
                                                              If RecList(a) <> "" Then
                                                                  Id = Convert.ToInt32(Item(0))
                                                                  Name = Item(1)
                                                                  Crops.AddCrop(Id, Name)
                                                              End If
                                                          Next
                                                      End If
                                                      Return retstr
                                                  End Function)
    End Function

    Public Shared Function GetCropsDetail(ByVal CropId As Long)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Return ""
                                                  End Function)
    End Function

    Public Shared Function GetListOfLimeProducts()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim retstr As String = ""

                                                      If UserGuid = "" Then
                                                          UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      End If

                                                      If UserGuid <> "" Then
                                                          LimeProducts.ClearLimeProductList()
                                                          retstr = BlackBoxCoreWebService.GetListOfLimeProducts(APIKey, UserGuid)
                                                          ' This reply is compared with the text "False"
                                                          ' rather than tested for emptiness. An empty reply
                                                          ' still ends with retstr "" and no products, because
                                                          ' its only split record is empty and skipped.
                                                          If retstr = "False" Then Return ""
                                                          Dim RecList() As String
                                                          RecList = retstr.Split(";")
                                                          Dim Id As Long
                                                          Dim Name As String
                                                          Dim Value1 As Single
                                                          Dim Value2 As Single
                                                          Dim Value3 As Int16
                                                          Dim Value4 As Single
                                                          ' Each record carries six fields: id, name, two
                                                          ' Single values, an Int16 at index 4 and a Single at
                                                          ' index 5. ToInt16 throws on values outside -32768
                                                          ' to 32767.
                                                          For a = 0 To RecList.Count - 1
                                                              Dim Item = RecList(a).Split(",")
                                                              If RecList(a) <> "" Then
                                                                  Id = Convert.ToInt32(Item(0))
                                                                  Name = Item(1)
                                                                  Value1 = Convert.ToSingle(Item(2))
                                                                  Value2 = Convert.ToSingle(Item(3))
                                                                  Value3 = Convert.ToInt16(Item(4))
                                                                  Value4 = Convert.ToSingle(Item(5))

                                                                  'Get the List of range values for this lime product
                                                                  Dim Ranges As List(Of LimeProductsRange)
                                                                  ' Ranges are fetched per product inside the loop, so
                                                                  ' N products cost N+1 web calls. They all run within
                                                                  ' the same withConnection call and reuse the same
                                                                  ' session.
                                                                  Ranges = GetLimeProductListOfRangeValues(Id)
                                                                  LimeProducts.AddProduct(Id, Name, Value1, Value2, Value3, Value4, Ranges)
                                                              End If
                                                          Next
                                                      End If
                                                      Return retstr
                                                  End Function)
    End Function

    ''' <summary>
    ''' This private helper has no withConnection of its own and is reached from inside
    ''' GetListOfLimeProducts. It repeats the lazy login, and it returns an empty list when no
    ''' session exists or the reply has no records.
    ''' </summary>
    Private Shared Function GetLimeProductListOfRangeValues(ByVal LimeProductId As Integer) As List(Of LimeProductsRange)
        Dim ListOfLimeProductsRanges As New List(Of LimeProductsRange)
        If UserGuid = "" Then
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If
        If UserGuid <> "" Then
            ' The reply is not checked for emptiness. An empty string splits into one empty
            ' record, which the loop skips, giving an empty list.
            Dim resp = BlackBoxCoreWebService.GetListOfLimeProductRangeWithColours(APIKey, UserGuid, LimeProductId)
            Dim RecList() As String = resp.Split(";")
            Dim RangeId As Long
            Dim RangeValue As String
            Dim FromValue As Single
            Dim ToValue As Single
            Dim Colour As String
            For x = 0 To RecList.Count - 1
                Dim Item = RecList(x).Split(",")
                If RecList(x) <> "" Then
                    ' The wire order is id, value, from, to, colour, while the constructor takes
                    ' from, to, value, colour. For example, "3,2.5,5.0,5.5,x" yields a range from
                    ' 5.0 to 5.5 with value 2.5 and colour "x".
                    RangeId = Convert.ToInt32(Item(0))
                    RangeValue = Convert.ToSingle(Item(1))
                    FromValue = Convert.ToSingle(Item(2))
                    ToValue = Convert.ToSingle(Item(3))
                    Colour = Item(4)
                    Dim o As New LimeProductsRange(FromValue, ToValue, RangeValue, Colour)
                    ListOfLimeProductsRanges.Add(o)
                End If
            Next
        End If
        ' A new list is built on every call and handed by the caller to LimeProducts.AddProduct
        ' along with that product.
        Return ListOfLimeProductsRanges
    End Function

    ''' <summary>
    ''' All eight arguments, including the whole RangeValues list, go to the server in one call. The
    ''' lambda yields True or False, which is boxed as Object because no return type is declared.
    ''' </summary>
    Public Shared Function EditLimeProduct(ByVal ProductId As Long, ByVal ProductName As String, ByVal ProductAmountPer1T As Single, ByVal TargetpH As Single, ByVal RangeMethod As Int16, ByVal HigherRate As Single, ByVal RangeValues As List(Of LimeProductsRange), ByVal CustomColours As Boolean)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      If UserGuid = "" Then
                                                          UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      End If

                                                      If UserGuid <> "" Then
                                                          ' True reflects only that a session existed and the
                                                          ' call did not throw.
                                                          BlackBoxCoreWebService.EditLimeProduct(APIKey, UserGuid, ProductId, ProductName, ProductAmountPer1T, TargetpH, RangeMethod, HigherRate, RangeValues, CustomColours)
                                                          Return True
                                                      End If
                                                      ' False means no session could be opened, so nothing
                                                      ' was sent to the server.
                                                      Return False
                                                  End Function)
    End Function

    Public Shared Function DeleteLimeProduct(ByVal ProductIndex As Long)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      'Delete limeproduct from server
                                                      If UserGuid = "" Then
                                                          UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      End If

                                                      If UserGuid <> "" Then
                                                          ' An empty reply means the server accepted the
                                                          ' delete; any other text, or a missing session,
                                                          ' gives False. The in-memory LimeProducts list is
                                                          ' not changed here, so it reflects the delete only
                                                          ' after the next GetListOfLimeProducts.
                                                          Dim retstr As String = BlackBoxCoreWebService.DeleteLimeProduct(APIKey, UserGuid, ProductIndex)
                                                          If retstr = "" Then
                                                              'ok
                                                              Return True
                                                          End If
                                                      End If
                                                      Return False
                                                  End Function)
    End Function

    ''' <summary>
    ''' Unlike the list loaders, this and the following members never log in. They pass UserGuid as
    ''' it stands, so a login-checking method must have run first, or an empty session id is sent.
    ''' </summary>
    Public Shared Sub AddSampleJob(ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryGuid As String, ByVal SamplePlanGuid As String, ByVal SampleResultsGuid As String, ByVal ZoneMapGuid As String)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.AddNewSamplingJobFeb2021(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryGuid, SamplePlanGuid, SampleResultsGuid, ZoneMapGuid)
                                           End Sub)
    End Sub

    ''' <summary>
    ''' This sends one pH summary for a sampling job, including two lime filenames with their
    ''' totals, in a single call. Being a Sub, it gives the caller nothing back.
    ''' </summary>
    Public Shared Sub AddPHSummaryRecord(ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As DateTime, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.AddPHSummaryRecord(APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2)
                                           End Sub)
    End Sub

    ''' <summary>
    ''' Four VRT filenames and four totals, together with the zone map filename and nutrient name,
    ''' go to the server in one call, in the order received.
    ''' </summary>
    Public Shared Sub AddPKMgSummaryRecord(ByVal SampleJobIndex As Long, ByVal NutrientFilename As String, ByVal VRT1Filename As String, ByVal VRT2Filename As String, ByVal VRT3Filename As String, ByVal VRT4Filename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As DateTime, ByVal ProductName As String, ByVal MinNutrient As Double, ByVal MaxNutrient As Double, ByVal AvNutrient As Double, ByVal Total1 As Double, ByVal Total2 As Double, ByVal Total3 As Double, ByVal Total4 As Double, ByVal ZoneMapFilename As String, ByVal NutrientName As String)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.AddPKMgSummaryRecord(APIKey, UserGuid, SampleJobIndex, NutrientFilename, VRT1Filename, VRT2Filename, VRT3Filename, VRT4Filename, FieldSize, SamplePlanDate, ProductName, MinNutrient, MaxNutrient, AvNutrient, Total1, Total2, Total3, Total4, ZoneMapFilename, NutrientName)
                                           End Sub)
    End Sub

    ''' <summary>
    ''' This looks up a job by its numeric id; GetFilenameForJobByGUID below does the same by job
    ''' GUID through a separate service method.
    ''' </summary>
    Public Shared Function GetFilenameForJob(ByVal JobId As Long) As String
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Return BlackBoxCoreWebService.GetFilenameFromJobId(APIKey, UserGuid, JobId)
                                                  End Function)
    End Function

    Public Shared Function GetFilenameForJobByGUID(ByVal JobGUID As String) As String
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Return BlackBoxCoreWebService.GetFilenameFromJobGUID(APIKey, UserGuid, JobGUID)
                                                  End Function)
    End Function


    ''' <summary>
    ''' This Sub and the farm-level summary Subs below ask the server for records of a field or
    ''' farm, but they pass nothing back to their callers.
    ''' </summary>
    Public Shared Sub GetListOfPHSummaryRecordsForField(ByVal FieldGUID As String)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.GetPHSummaryRecordsForThisUserAndField(APIKey, UserGuid, FieldGUID)
                                           End Sub)
    End Sub
    ''' <summary>
    ''' An empty reply means the record was deleted; any other text gives False. There is no login
    ''' check, so an empty UserGuid is sent as is.
    ''' </summary>
    Public Shared Function DeletepHSummaryRecord(ByVal SummaryId As Long) As Boolean
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim retstr As String = BlackBoxCoreWebService.DeletepHSummaryRecord(APIKey, UserGuid, SummaryId)
                                                      If retstr = "" Then
                                                          Return True
                                                      End If
                                                      Return False
                                                  End Function)
    End Function

    Public Shared Sub GetListOfPHSummaryRecordsForFarm(ByVal farmguid As String)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.GetPHSummaryRecordsForThisUserAndFarm(APIKey, UserGuid, farmguid)
                                           End Sub)
    End Sub

    Public Shared Sub GetListOfPKMgSummaryRecordsForFarm(ByVal FarmGuid As String)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.GetPKMgSummaryRecordsForThisUserAndFarm(APIKey, UserGuid, FarmGuid)
                                           End Sub)
    End Sub

    ''' <summary>
    ''' FullFilename, ShortFilename and Folder are passed through unchanged, with the current
    ''' UserGuid and no login check.
    ''' </summary>
    Public Shared Sub DownloadZipFile(ByVal FullFilename As String, ByVal ShortFilename As String, ByVal Folder As String)
        ConnectionErrorUtil.withConnection(Sub()
                                               BlackBoxCoreWebService.DownloadZipFile(APIKey, UserGuid, FullFilename, ShortFilename, Folder)
                                           End Sub)
    End Sub

End Class
