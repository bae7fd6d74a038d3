''' <summary>
''' Holds one fertiliser product. FertProducts keeps every product in a shared list that starts with
''' a "None" entry after ClearFertProductList. Products are found either by Id across the whole list
''' or, through FindProductIndexByIdAndType, by position among the products of one nutrient.
''' </summary>
Public Class FertProduct
    Public Id As Long
    Public Name As String
    Public AvailPercent As Single
    Public Nutrient As String

    Public ReadOnly Property DeviceDisplayName As String
        Get
            ' Shows the availability rounded to two places after the name, such as "Name (33.33)"
            ' for 33.333. A zero availability shows the name alone.
            If Me.AvailPercent = 0 Then Return Me.Name Else Return Me.Name + " (" + Math.Round(Me.AvailPercent, 2).ToString + ")"
        End Get
    End Property

    Public ReadOnly Property Value As String
        Get
            Return Me.Id
        End Get
    End Property

End Class
Public Class FertProducts

    Public Shared FertProductList As New List(Of FertProduct)
    Public Shared Sub ClearFertProductList()
        FertProductList.Clear()
        ' Re-adds the placeholder with Id -1 and no nutrient, so it sits at index 0.
        AddProduct(-1, "None", 0, "")
    End Sub

    Public Shared Function AddProduct(Id As Long, Name As String, AvailPercent As Single, Nutrient As String) As Long
        Dim TempFertProd As New FertProduct
        TempFertProd.Id = Id
        TempFertProd.Name = Name
        TempFertProd.AvailPercent = AvailPercent
        TempFertProd.Nutrient = Nutrient
        FertProductList.Add(TempFertProd)
        Return FertProductList.Count - 1
    End Function

    ''' <summary>
    ''' Returns a list position, or -1 when the Id is absent. This -1 is separate from the
    ''' placeholder's Id, which is also -1.
    ''' </summary>
    Public Shared Function FindProductIndexbyId(Id As Long) As Long
        For i = 0 To FertProductList.Count - 1
            If FertProductList(i).Id = Id Then
                Return i
            End If
        Next
        Return -1
    End Function

    Public Shared Function FindProductNameById(ByVal Id As Long) As String
        For i = 0 To FertProductList.Count - 1
            If FertProductList(i).Id = Id Then
                Return FertProductList(i).Name
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Counts only the products with this nutrient. For a list of None, A(P), B(K), C(P), asking
    ''' for C's Id with P gives 1. When no product matches, it returns how many products have that
    ''' nutrient, which is one past the last such position.
    ''' </summary>
    Public Shared Function FindProductIndexByIdAndType(ByVal Id As Long, ByVal Nutrient As String) As Long
        Dim CombinedIndex As Long = 0
        For i = 0 To FertProductList.Count - 1
            If FertProductList(i).Nutrient = Nutrient Then
                If FertProductList(i).Id = Id Then
                    Return CombinedIndex
                End If
                CombinedIndex += 1
            End If
        Next
        Return CombinedIndex
    End Function

End Class
