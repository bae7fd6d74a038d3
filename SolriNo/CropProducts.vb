''' <summary>
''' Keeps two shared, in-memory catalogues, lime products and organic products, each as a list of
''' plain records. ClearLimeProductList and ClearOrganicProductList empty a list and put a "None"
''' entry with Id -1 at position 0. AddProduct then appends further entries and returns each one's
''' position. Lookups scan a list linearly by Id. A LimeProduct also carries a list of
''' LimeProductsRange rows (lower, higher, rate, optional colour) and a flag saying whether those
''' rows carry colours. Value and DeviceDisplayName match the ValueMember and DisplayMember names
''' that this program's drop-downs bind to.
''' </summary>
Public Class LimeProductsRange
    Public Lower As Double
    Public Higher As Double
    Public Rate As Double
    Public Colour As String

    ''' <summary>
    ''' Colour defaults to an empty string, which AddProduct reads as "no custom colours" when it
    ''' belongs to the first range.
    ''' </summary>
    Public Sub New(NewLower As Double, NewHigher As Double, NewRate As Double, Optional NewColour As String = "")
        Lower = NewLower
        Higher = NewHigher
        Rate = NewRate
        Colour = NewColour
    End Sub

    ''' <summary>
    ''' Leaves Colour as Nothing, which the Visual Basic string comparison in AddProduct treats the
    ''' same as an empty string.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
Public Class LimeProduct
    Public Id As Long
    Public Name As String
    Public AmountPerPointOne As Single
    Public TargetPh As Single
    ''' <summary>
    ''' Set by AddProduct to the entry's position in LimeProductList at the moment it is added.
    ''' </summary>
    Public Index As Long
    Public RangeMethod As Int16
    Public RangeList As New List(Of LimeProductsRange)
    Public HighestRateBeforeSeperateMap As Double
    Public CustomColours As Boolean = False

    Public ReadOnly Property DeviceDisplayName As String
        Get
            ' A TargetPh of 0 means no pH is shown; for example Name "Lime" with TargetPh 6.5
            ' displays as "Lime (6.5)".
            If TargetPh = 0 Then
                Return Name
            Else
                Return Name & " (" & TargetPh.ToString & ")"
            End If
        End Get
    End Property

    Public ReadOnly Property Value As String
        Get
            ' The Long Id is converted implicitly to String, so Id 12 is returned as "12".
            Return Id
        End Get
    End Property

End Class
Public Class LimeProducts
    Public Shared LimeProductList As New List(Of LimeProduct)

    Public Shared Sub ClearLimeProductList()
        ' The "None" entry goes through AddProduct with RangeMethod 0, so its single all-zero
        ' range is stored without the colour check.
        LimeProductList.Clear()
        Dim myNew As New List(Of LimeProductsRange)
        myNew.Add(New LimeProductsRange(0, 0, 0, ""))
        AddProduct(-1, "None", 0, 0, 0, 0, myNew)
    End Sub

    Public Shared Function AddProduct(Id As Long, Name As String, AmountPerPointOne As Single, TargetPh As Single, RangeMethod As Int16, HighestRate As Single, RangeValues As List(Of LimeProductsRange)) As Long
        Dim NewReq As New LimeProduct
        NewReq.Id = Id
        NewReq.Name = Name
        NewReq.AmountPerPointOne = AmountPerPointOne
        NewReq.TargetPh = TargetPh
        ' Index is read before the add, so it equals the position this function returns.
        NewReq.Index = LimeProductList.Count
        NewReq.RangeMethod = RangeMethod
        NewReq.HighestRateBeforeSeperateMap = HighestRate
        ' Only a nonzero RangeMethod reads the first range's Colour, so RangeValues must then hold
        ' at least one entry or First throws; otherwise CustomColours keeps its default False.
        If RangeMethod <> 0 Then
            If RangeValues.First.Colour = "" Then
                NewReq.CustomColours = False
            Else
                NewReq.CustomColours = True
            End If
        End If
        LimeProductList.Add(NewReq)

        ' Ranges are added one by one to the new entry's own list, but the LimeProductsRange
        ' objects are the same instances the caller passed in.
        LimeProductList(LimeProductList.Count - 1).RangeList.Clear()
        For i = 0 To RangeValues.Count - 1
            LimeProductList(LimeProductList.Count - 1).RangeList.Add(RangeValues(i))
        Next
        Return LimeProductList.Count - 1
    End Function

    Public Shared Function FindIndexFromId(Id As Long) As Long
        For i = 0 To LimeProducts.LimeProductList.Count - 1
            If LimeProducts.LimeProductList(i).Id = Id Then
                Return i
            End If
        Next i
        Return -1
    End Function

    ''' <summary>
    ''' Returns the match's position minus one: an Id at position 3 gives 2, while a match at
    ''' position 0, where "None" sits, gives -1 just like a miss.
    ''' </summary>
    Public Shared Function FindCountFromId(Id As Long) As Long
        For i = 0 To LimeProducts.LimeProductList.Count - 1
            If LimeProducts.LimeProductList(i).Id = Id Then
                Return i - 1
            End If
        Next i
        Return -1
    End Function

End Class

Public Class OrganicProduct
    Public Id As Long
    Public Name As String
    Public AvailPPerT As Single
    Public AvailKPerT As Single
    Public AvailMgPerT As Single

    Public ReadOnly Property DeviceDisplayName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Value As String
        Get
            Return Id
        End Get
    End Property
End Class
Public Class OrganicProducts
    Public Shared OrganicProductList As New List(Of OrganicProduct)

    Public Shared Sub ClearOrganicProductList()
        OrganicProductList.Clear()
        ' Seeds position 0 with a "None" entry, Id -1, with every amount set to 0.
        AddProduct(-1, "None", 0, 0, 0)
    End Sub

    Public Shared Function AddProduct(Id As Long, Name As String, AvailPPerT As Single, AvailKPerT As Single,
                               AvailMgPerT As Single) As Long
        Dim NewReq As New OrganicProduct
        NewReq.Id = Id
        NewReq.Name = Name
        NewReq.AvailPPerT = AvailPPerT
        NewReq.AvailKPerT = AvailKPerT
        NewReq.AvailMgPerT = AvailMgPerT
        OrganicProductList.Add(NewReq)
        Return OrganicProductList.Count - 1
    End Function

    Public Shared Function FindIndexById(id As Long) As Long
        For i = 0 To OrganicProducts.OrganicProductList.Count - 1
            If OrganicProducts.OrganicProductList(i).Id = id Then
                Return i
            End If
        Next i
        Return -1
    End Function

    Public Shared Function GetOrganicProductNameById(id As Long) As String
        For i = 0 To OrganicProducts.OrganicProductList.Count - 1
            If OrganicProducts.OrganicProductList(i).Id = id Then
                Return OrganicProducts.OrganicProductList(i).Name
            End If
        Next i
        ' An Id that is not in the list yields an empty name rather than Nothing.
        Return ""
    End Function

End Class
