''' <summary>
''' Holds one crop's record: an Id, a Name, numbered P, K and Mg figures each with a NoRate value,
''' the two offtake values and an assumed yield. Crops keeps every record in one shared list.
''' Callers fill the list with AddCrop, find entries by Id, and then set the figures with
''' UpdateCrop. DeviceDisplayName and Value expose the Name and Id as a text pair.
''' </summary>
Public Class Crop
    Public Id As Long
    Public Name As String
    Public PNoRate As Single
    Public P0 As Single
    Public P_1 As Single
    Public P1 As Single
    Public P_2 As Single
    Public P2 As Single
    Public P_3 As Single
    Public P3 As Single
    Public P_4 As Single
    Public P4 As Single
    Public P_5 As Single
    Public P5 As Single

    Public KNoRate As Single
    Public K0 As Single
    Public K_1 As Single
    Public K1 As Single
    Public K_2 As Single
    Public K2 As Single
    Public K_3 As Single
    Public K3 As Single
    Public K_4 As Single
    Public K4 As Single
    Public K_5 As Single
    Public K5 As Single
    Public MgNoRate As Single
    Public Mg0 As Single
    Public Mg_1 As Single
    Public Mg1 As Single
    Public Mg_2 As Single
    Public Mg2 As Single
    Public Mg_3 As Single
    Public Mg3 As Single
    Public Mg4 As Single
    Public Mg5 As Single
    Public OfftakeP As Single
    Public OfftakeK As Single

    Public AssumedYield As Single
    Public ReadOnly Property DeviceDisplayName As String
        Get
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' Returns the Id converted to text, so each crop offers its Name and Id as a text pair.
    ''' </summary>
    Public ReadOnly Property Value As String
        Get
            Return Id
        End Get
    End Property

End Class

''' <summary>
''' CropList is shared, so every caller in the program sees and changes the same list.
''' </summary>
Public Class Crops
    Public Shared CropList As New List(Of Crop)

    Public Shared Sub ClearList()
        CropList.Clear()
    End Sub

    ''' <summary>
    ''' Does not check whether the Id already exists. Returns the new crop's position in the list.
    ''' </summary>
    Public Shared Function AddCrop(Id As Long, Name As String) As Long
        Dim TempCrop As New Crop
        TempCrop.Id = Id
        TempCrop.Name = Name
        CropList.Add(TempCrop)
        Return CropList.Count - 1
    End Function

    ''' <summary>
    ''' Returns the Name of the first crop with this Id, or an empty string if no crop has it.
    ''' </summary>
    Public Shared Function GetCropNameFromIdIndexById(id As Long) As String
        For i = 0 To CropList.Count - 1
            If CropList(i).Id = id Then
                Return CropList(i).Name

            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Returns the list position of the first crop with this Id, or -1 if there is none.
    ''' </summary>
    Public Shared Function FindIndexById(id As Long) As Long
        For i = 0 To CropList.Count - 1
            If CropList(i).Id = id Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Copies every figure onto each crop with this Id, so duplicate entries all receive the same
    ''' values; an unknown Id changes nothing. Mg has no _4 or _5 figures, so none are taken. Name
    ''' and Id are left as they are.
    ''' </summary>
    Public Shared Sub UpdateCrop(CropId As Long, thisPNoRate As Single, thisP0 As Single, thisP_1 As Single, thisP1 As Single, thisP_2 As Single, thisP2 As Single, thisP_3 As Single, thisP3 As Single, thisP_4 As Single, thisP4 As Single, thisP_5 As Single, thisP5 As Single, thisKNoRate As Single, thisK0 As Single, thisK_1 As Single, thisK1 As Single, thisK_2 As Single, thisK2 As Single, thisK_3 As Single, thisK3 As Single, thisK_4 As Single, thisK4 As Single, thisK_5 As Single, thisK5 As Single, thisMgNoRate As Single, thisMg0 As Single, thisMg_1 As Single, thisMg1 As Single, thisMg_2 As Single, thisMg2 As Single, thisMg_3 As Single, thisMg3 As Single, thisMg4 As Single, thisMg5 As Single, thisOfftakeP As Single, thisOfftakeK As Single, thisAssumedYield As Single)
        For cnt = 0 To CropList.Count - 1
            If CropList(cnt).Id = CropId Then
                CropList(cnt).PNoRate = thisPNoRate
                CropList(cnt).P0 = thisP0
                CropList(cnt).P_1 = thisP_1
                CropList(cnt).P1 = thisP1
                CropList(cnt).P_2 = thisP_2
                CropList(cnt).P2 = thisP2
                CropList(cnt).P_3 = thisP_3
                CropList(cnt).P3 = thisP3
                CropList(cnt).P_4 = thisP_4
                CropList(cnt).P4 = thisP4
                CropList(cnt).P_5 = thisP_5
                CropList(cnt).P5 = thisP5

                CropList(cnt).KNoRate = thisKNoRate
                CropList(cnt).K0 = thisK0
                CropList(cnt).K_1 = thisK_1
                CropList(cnt).K1 = thisK1
                CropList(cnt).K_2 = thisK_2
                CropList(cnt).K2 = thisK2
                CropList(cnt).K_3 = thisK_3
                CropList(cnt).K3 = thisK3
                CropList(cnt).K_4 = thisK_4
                CropList(cnt).K4 = thisK4
                CropList(cnt).K_5 = thisK_5
                CropList(cnt).K5 = thisK5

                CropList(cnt).MgNoRate = thisMgNoRate
                CropList(cnt).Mg0 = thisMg0
                CropList(cnt).Mg_1 = thisMg_1
                CropList(cnt).Mg1 = thisMg1
                CropList(cnt).Mg_2 = thisMg_2
                CropList(cnt).Mg2 = thisMg2
                CropList(cnt).Mg_3 = thisMg_3
                CropList(cnt).Mg3 = thisMg3
                CropList(cnt).Mg4 = thisMg4
                CropList(cnt).Mg5 = thisMg5

                CropList(cnt).OfftakeP = thisOfftakeP
                CropList(cnt).OfftakeK = thisOfftakeK
                CropList(cnt).AssumedYield = thisAssumedYield
            End If
        Next
    End Sub
End Class
