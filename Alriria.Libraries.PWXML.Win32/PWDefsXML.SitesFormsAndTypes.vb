Imports System.Xml

''' <summary>
''' The rest of PWDefsXML: the sites (farms with their areas, i.e. fields, and customer) and the
''' forms (note forms with their items) read from the definitions file.
''' </summary>
Partial Public Class PWDefsXML

    ' *************************************************************************
    ' * Name:    ReadSitesandAreas
    ' * Purpose: Extracts the site definitions, with their customer and areas, from the DOM
    ' *          <sites><site id=".."><name/><customerId/><customerName/>
    ' *          <area id=".."><name/></area>...</site></sites>
    ' *************************************************************************
    Public Sub ReadSitesandAreas()
        ' The XPath takes every child element of the first sites element under its parent.
        ' Children named other than site are counted and keep their slot, but are not filled.
        Dim templist As XmlNodeList = xmlDoc.SelectNodes("//sites[1]/*")
        PWXMLSitesCount = templist.Count
        ' ReDim Preserve keeps earlier values in the slots that remain. A site missing a name or
        ' customer child keeps whatever that slot held before this read.
        ReDim Preserve PWXMLSites(CInt(PWXMLSitesCount - 1))

        For i As Integer = 0 To CInt(PWXMLSitesCount) - 1
            Dim tempnode As XmlNode = templist.Item(i)
            If LCase(tempnode.Name) = "site" Then
                ' The Id is taken from the first attribute by position, whatever that attribute's
                ' name is.
                PWXMLSites(i).Id = tempnode.Attributes(0).InnerText
                Dim areas As New List(Of PWDefsXMLArea)
                ' Child names are matched exactly, with case, unlike the LCase check on the site
                ' element. Children with other names are ignored. Areas keep their document order.
                For Each child As XmlNode In tempnode.ChildNodes
                    Select Case child.Name
                        Case "name"
                            PWXMLSites(i).Name = child.InnerText
                        Case "customerId"
                            PWXMLSites(i).CustomerId = child.InnerText
                        Case "customerName"
                            PWXMLSites(i).CustomerName = child.InnerText
                        Case "area"
                            Dim area As New PWDefsXMLArea
                            ' An area with no attributes keeps a Nothing Id.
                            If child.Attributes.Count > 0 Then area.Id = child.Attributes(0).InnerText
                            Dim nameNode As XmlNode = child.SelectSingleNode("name")
                            If nameNode IsNot Nothing Then area.Name = nameNode.InnerText
                            areas.Add(area)
                    End Select
                Next
                ' The Areas array is replaced on every read. A site with no area children gets an
                ' empty array.
                PWXMLSites(i).Areas = areas.ToArray()
            End If
        Next
    End Sub

    ' *************************************************************************
    ' * Name:    ReadForms
    ' * Purpose: Extracts the form definitions and their items from the DOM
    ' *          <forms><form id=".."><name/><formItem id=".."><name/><type/></formItem>...</form></forms>
    ' *************************************************************************
    Public Sub ReadForms()
        Dim templist As XmlNodeList = xmlDoc.SelectNodes("//forms[1]/*")
        PWXMLFormsCount = templist.Count
        ' The same layout as for sites applies: children that are not forms take a slot, and ReDim
        ' Preserve keeps old values in fields that are not read.
        ReDim Preserve PWXMLForms(CInt(PWXMLFormsCount - 1))

        For i As Integer = 0 To CInt(PWXMLFormsCount) - 1
            Dim tempnode As XmlNode = templist.Item(i)
            If LCase(tempnode.Name) = "form" Then
                ' CLng throws on an id that is not numeric. The exception ends the read, leaving
                ' earlier forms filled.
                PWXMLForms(i).Id = CLng(tempnode.Attributes(0).InnerText)
                Dim items As New List(Of PWDefsXMLFormItem)
                For Each child As XmlNode In tempnode.ChildNodes
                    ' If a form has several name children, the last one wins. The same holds for
                    ' an item's name and type.
                    If child.Name = "name" Then PWXMLForms(i).Name = child.InnerText
                    If child.Name = "formItem" Then
                        Dim item As New PWDefsXMLFormItem
                        If child.Attributes.Count > 0 Then item.Id = child.Attributes(0).InnerText
                        For Each part As XmlNode In child.ChildNodes
                            If part.Name = "name" Then item.Name = part.InnerText
                            If part.Name = "type" Then item.Type = part.InnerText
                        Next
                        items.Add(item)
                    End If
                Next
                PWXMLForms(i).FormItems = items.ToArray()
                ' The count is kept equal to the array length, and DeleteForm loops over it.
                PWXMLForms(i).FormItemsCount = items.Count
            End If
        Next
    End Sub

    ' *************************************************************************
    ' * Name:    DeleteNoteItem
    ' * Purpose: Marks an item of a form (note) as deleted; like the other Delete
    ' *          methods it only renames the entry, so indexes stay valid.
    ' *************************************************************************
    Public Sub DeleteNoteItem(ByVal formindex As Integer, ByVal itemindex As Integer)
        ' Both arguments are array indexes. The item stays in place, so FormItemsCount and the
        ' other item indexes do not change.
        PWXMLForms(formindex).FormItems(itemindex).Name = "DELETED"
    End Sub

End Class

Public Structure PWDefsXMLArea
    Public Id As String
    Public Name As String
End Structure

''' <summary>
''' Elements are stored by value in the arrays. Code changes them through the array element, for
''' example PWXMLSites(i).Name = x, because changing a copied element leaves the array unchanged.
''' </summary>
Public Structure PWDefsXMLSite
    Public Id As String
    Public Name As String
    Public CustomerId As String
    Public CustomerName As String
    Public Areas() As PWDefsXMLArea
End Structure

Public Structure PWDefsXMLVehicle
    Public Id As String
    Public Name As String
End Structure

Public Structure PWDefsXMLOperator
    Public Id As String
    Public Name As String
End Structure

''' <summary>
''' Ids here and in the op-type, feature, feature-group and form structures are Long and are parsed
''' with CLng. Site, area, vehicle, operator and form-item Ids are text.
''' </summary>
Public Structure PWDefsXMLImplements
    Public Id As Long
    Public Name As String
    Public SwitchType As String
    Public Width As Single
End Structure

Public Structure PWDefsXMLOpType
    Public Id As Long
    Public Name As String
    ''' <summary>
    ''' Holds the Id of a PWDefsXMLForm. FindFormNameFromOpTypeName matches the two.
    ''' </summary>
    Public TiedToFormId As Long
End Structure

Public Structure PWDefsXMLFeatureGroup
    Public Id As Long
    Public Name As String
End Structure

Public Structure PWDefsXMLFeature
    Public Id As Long
    ''' <summary>
    ''' Holds the Id of a PWDefsXMLFeatureGroup, or -1 when the feature has no group.
    ''' </summary>
    Public GroupId As Long
    Public Name As String
    Public Type As String
    Public Width As Double
End Structure

Public Structure PWDefsXMLFormItem
    Public Id As String
    Public Name As String
    Public Type As String
End Structure

Public Structure PWDefsXMLForm
    Public Id As Long
    Public Name As String
    Public FormItems() As PWDefsXMLFormItem
    Public FormItemsCount As Long
End Structure
