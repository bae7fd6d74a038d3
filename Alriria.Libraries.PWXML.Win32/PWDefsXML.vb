Imports System.Xml


Partial Public Class PWDefsXML

#Region "Initialisation"
    ''' <summary>
    ''' Each array is paired with a count field, and the Add methods grow the array by one so that
    ''' its length equals the count. Entries are never removed. The Delete methods only rename an
    ''' entry to "DELETED", so array indexes held elsewhere keep pointing at the same entry.
    ''' </summary>
    Public PWXMLSites() As PWDefsXMLSite                                ' Array containing Primary XML data for the Sites (and Areas in Alriria JUN05)
    Public PWXMLSitesCount As Long                                      ' Number of Sites in XML data file (and Areas in Alriria JUN05)
    Public PWXMLVehicles() As PWDefsXMLVehicle                          ' Array containing Primary XML data for the Vehicles
    Public PWXMLVehicleCount As Long                                    ' Number of Vehicles in XML data file
    Public PWXMLImplements() As PWDefsXMLImplements                     ' Array containing Primary XML data for the Implements
    Public PWXMLImplementsCount As Long                                 ' Number of Implements in XML data file
    Public PWXMLOperators() As PWDefsXMLOperator                        ' Array containing Primary XML data for the Operators
    Public PWXMLOperatorsCount As Long                                  ' Number of Operators in XML data file
    Public PWXMLOperations() As PWDefsXMLOpType                         ' Array containing Primary XML data for the OpTypes
    Public PWXMLOperationsCount As Long                                 ' Number of OpTypes in XML data file
    Public PWXMLFeatureGroups() As PWDefsXMLFeatureGroup                ' Array containing Primary XML data for the FeatureGroups
    Public PWXMLFeatureGroupsCount As Long                              ' Number of FeatureGroups in XML data file
    Public PWXMLFeatures() As PWDefsXMLFeature                          ' Array containing Primary XML data for the Features
    Public PWXMLFeaturesCount As Long                                   ' Number of Features in XML data file
    Public PWXMLForms() As PWDefsXMLForm                                ' Array containing Primary XML data for the Forms (and Notes in Alriria Manager)
    Public PWXMLFormsCount As Long                                      ' Number of Forms(and Notes in Alriria Manager) in XML data file
    ''' <summary>
    ''' ReleaseXMLFile sets this to Nothing. After that, LoadXMLFile returns False because of the
    ''' caught null reference, and the Read methods throw.
    ''' </summary>
    Private xmlDoc As New XmlDocument                                   ' Working variable for an XML Document


#End Region


#Region "XML File Management"

    ' *************************************************************************
    ' * Name:    LoadXMLFile
    ' * Purpose: Loads the XML source file as a DOM
    ' * Inputs:  Filename = Unicode string containing xml file path&name
    ' * Outputs: Success flag
    ' *************************************************************************
    Public Function LoadXMLFile(ByVal filename As String) As Boolean

        Dim success As Boolean                                          ' Procedure success flag
        success = True

        ' Load the XML file as a DOM
        Try
            ' Setting the resolver to Nothing stops Load from fetching any external DTD or entity
            ' that the file refers to.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(filename)
        Catch ex As Exception
            ' Any exception, such as a missing file or malformed XML, is reported only as False.
            ' The exception itself is discarded.
            success = False
        End Try

        Return success

    End Function

    ' *************************************************************************
    ' * Name:    ReleaseXMLFile
    ' * Purpose: Destroys the XML source file DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' *************************************************************************
    Public Sub ReleaseXMLFile()

        ' Set the xml document to nothing
        xmlDoc = Nothing

    End Sub


#End Region


#Region "XML Content Management"

#Region "Generic XML Content Management"

#Region "Vehicle Modifiers"

    ' *************************************************************************
    ' * Name:    ReadVehicles
    ' * Purpose: Extracts the vehicle definitions from the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' *************************************************************************
    Public Sub ReadVehicles()

        ' Temp vars
        Dim templist As System.Xml.XmlNodeList                          ' List of nodes in DOM matching binds to req'd information node path
        Dim tempnode As System.Xml.XmlNode                              ' Working copy of requested nodes from templist

        Dim i As Long                                                   ' Loop counter

        ' Build list of nodes matching path in templist
        templist = xmlDoc.SelectNodes("//vehicles[1]/*")                ' Query the DOM and collect nodes containing vehicles
        ' The XPath takes every child element of the first <vehicles> element under its parent, so
        ' Count also includes children with other names. Those children are skipped below but
        ' still take a slot, which keeps index i equal to the node's position.
        PWXMLVehicleCount = templist.Count                              ' Write the total number of vehicles
        ' When there are no nodes the count is 0, and ReDim to -1 gives an empty array rather than
        ' an error.
        ReDim Preserve PWXMLVehicles(PWXMLVehicleCount - 1)             ' Resize array accordingly

        ' Loop through templist getting details of vehicles
        For i = 0 To PWXMLVehicleCount - 1                          ' For every node in the list

            tempnode = templist.Item(CInt(i))                           ' Set the temporary node to the current item in the list

            ' The name check ignores case through LCase. Id is taken from the first attribute by
            ' position, whatever its name, and Name from the first child node, so the file must
            ' keep that order.
            If LCase(tempnode.Name) = "vehicle" Then                   ' Check if it is a vehicle

                ' Store the id for the vehicle
                PWXMLVehicles(i).Id = tempnode.Attributes(0).InnerText

                ' Store the name for the vehicle
                PWXMLVehicles(i).Name = tempnode.ChildNodes.Item(0).InnerText

            End If                                                         ' Next Node 
        Next

    End Sub


    ' *************************************************************************
    ' * Name:    AddVehicle
    ' * Purpose: Adds a vehicle definition to the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub AddVehicle(ByVal newid As String, ByVal newname As String)
        ' The Id is stored as the text given, and no check is made for a duplicate Id or name.
        PWXMLVehicleCount += 1
        ReDim Preserve PWXMLVehicles(PWXMLVehicleCount - 1)
        PWXMLVehicles(PWXMLVehicleCount - 1).Id = newid
        PWXMLVehicles(PWXMLVehicleCount - 1).Name = newname
    End Sub

    ' *************************************************************************
    ' * Name:    DeleteVehicle
    ' * Purpose: Sets the vehcile name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub DeleteVehicle(ByVal id As Long)
        ' Here id is the array index, not the vehicle's Id field. The entry stays in the array, so
        ' the indexes of later vehicles do not shift.
        PWXMLVehicles(id).Name = "DELETED"
    End Sub

    ' *************************************************************************
    ' * Name:    UpdateVehicle
    ' * Purpose: Updates the vehicle name 
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub UpdateVehicle(ByVal id As Long, ByVal st As String)
        ' Here id is the array index, not the Id field.
        PWXMLVehicles(id).Name = st
    End Sub

#End Region

#Region "Operator Modifiers"

    ' *************************************************************************
    ' * Name:    ReadOperators
    ' * Purpose: Extracts the operator definitions from the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' *************************************************************************
    Public Sub ReadOperators()

        ' Temp vars
        Dim templist As System.Xml.XmlNodeList                          ' List of nodes in DOM matching binds to req'd information node path
        Dim tempnode As System.Xml.XmlNode                              ' Working copy of requested nodes from templist

        Dim i As Long                                                   ' Loop counter

        ' Build list of nodes matching path in templist
        templist = xmlDoc.SelectNodes("//operators[1]/*")                ' Query the DOM and collect nodes containing operators
        PWXMLOperatorsCount = templist.Count                              ' Write the total number of operators
        ReDim Preserve PWXMLOperators(PWXMLOperatorsCount - 1)           ' Resize array accordingly

        ' Loopthrough templist getting details of operators
        For i = 0 To PWXMLOperatorsCount - 1                        ' For every node in the list

            tempnode = templist.Item(CInt(i))                           ' Set the temporary node to the current item in the list

            ' Same layout as vehicles: the first attribute is the id and the first child node is
            ' the name.
            If LCase(tempnode.Name) = "operator" Then                   ' Check if it is an operator

                ' Store the id for the operator
                PWXMLOperators(i).Id = tempnode.Attributes(0).InnerText

                ' Store the name for the operator
                PWXMLOperators(i).Name = tempnode.ChildNodes.Item(0).InnerText

            End If                                                         ' Next Node 
        Next

    End Sub


    ' *************************************************************************
    ' * Name:    AddOperator
    ' * Purpose: Adds an operator to the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub AddOperator(ByVal newid As String, ByVal newname As String)
        ' The Id is stored as the text given, and no check is made for a duplicate Id or name.
        PWXMLOperatorsCount += 1
        ReDim Preserve PWXMLOperators(PWXMLOperatorsCount - 1)
        PWXMLOperators(PWXMLOperatorsCount - 1).Id = newid
        PWXMLOperators(PWXMLOperatorsCount - 1).Name = newname
    End Sub

    ' *************************************************************************
    ' * Name:    DeleteOperator
    ' * Purpose: Sets the operator name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub DeleteOperator(ByVal id As Long)
        ' Here id is the array index. The entry is renamed, not removed.
        PWXMLOperators(id).Name = "DELETED"
    End Sub

    ' *************************************************************************
    ' * Name:    UpdateOperator
    ' * Purpose: Updates the operator name 
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub UpdateOperator(ByVal id As Long, ByVal st As String)
        PWXMLOperators(id).Name = st
    End Sub

#End Region

#Region "Implement Modifiers"


    ' *************************************************************************
    ' * Name:    ReadImplements
    ' * Purpose: Extracts the implement definitions from the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' *************************************************************************
    Public Sub ReadImplements()

        ' Temp vars
        Dim templist As System.Xml.XmlNodeList                          ' List of nodes in DOM matching binds to req'd information node path
        Dim tempnode As System.Xml.XmlNode                              ' Working copy of requested nodes from templist

        Dim i As Long                                                   ' Loop counter
        Dim j As Long                                                   ' Second loop counter

        ' Build list of nodes matching path in templist
        templist = xmlDoc.SelectNodes("//implements[1]/*")                ' Query the DOM and collect nodes containing Implements
        PWXMLImplementsCount = templist.Count                              ' Write the total number of implements
        ReDim Preserve PWXMLImplements(PWXMLImplementsCount - 1)          ' Resize array accordingly

        ' Loopthrough templist getting details of implements
        For i = 0 To PWXMLImplementsCount - 1                        ' For every node in the list

            tempnode = templist.Item(CInt(i))                        ' Set the temporary node to the current item in the list

            ' Id is parsed with CLng, so a non-numeric first attribute throws. Child elements are
            ' matched by name, so their order does not matter, and a missing one leaves that field
            ' as it was.
            If LCase(tempnode.Name) = "implement" Then               ' Check if it is an implement

                ' Store the id for the implement
                PWXMLImplements(i).Id = CLng(tempnode.Attributes(0).InnerText)

                ' store the information elements
                For j = 0 To tempnode.ChildNodes.Count - 1           ' For all the variable structure information

                    ' Extract the implement name
                    If tempnode.ChildNodes.Item(j).Name = "name" Then
                        PWXMLImplements(i).Name = tempnode.ChildNodes.Item(CInt(j)).InnerText
                    End If

                    ' Extract the switchno (the implement switch status type)
                    If tempnode.ChildNodes.Item(j).Name = "switchStatus" Then
                        PWXMLImplements(i).SwitchType = tempnode.ChildNodes.Item(CInt(j)).InnerText
                    End If

                    ' Extract the width
                    If tempnode.ChildNodes.Item(j).Name = "width" Then
                        ' CSng reads the text with the current culture's decimal separator. Empty
                        ' text throws.
                        PWXMLImplements(i).Width = CSng(tempnode.ChildNodes.Item(CInt(j)).InnerText)
                    End If
                Next

            End If                                                      ' Next Node 
        Next

    End Sub

    ' *************************************************************************
    ' * Name:    SwitchTypeTextToNumber
    ' * Purpose: Returns the number for a switchtype text e.g Switch = 0
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    .
    ' *************************************************************************
    Public Function SwitchTypeTextToNumber(ByVal SwitchText As String) As Integer
        ' The texts and numbers mirror SwitchTypeNumberToText, so keep both lists in step. Unknown
        ' text gives -1.
        If SwitchText = "Switch" Then
            SwitchTypeTextToNumber = 0
        ElseIf SwitchText = "OnScreen" Then
            SwitchTypeTextToNumber = 1
        ElseIf SwitchText = "AlwaysOn" Then
            SwitchTypeTextToNumber = 2
        ElseIf SwitchText = "SwitchReverse" Then
            SwitchTypeTextToNumber = 3
        ElseIf SwitchText = "Controller" Then
            SwitchTypeTextToNumber = 4
        Else
            SwitchTypeTextToNumber = -1
        End If
    End Function

    ' *************************************************************************
    ' * Name:    SwitchTypeNumberToText
    ' * Purpose: Returns the string for a switchtype number e.g. 0 = Switch
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    .
    ' *************************************************************************

    Public Function SwitchTypeNumberToText(ByVal SwitchType As Integer) As String

        ' A number outside 0 to 4 gives "".
        If SwitchType = 0 Then
            SwitchTypeNumberToText = "Switch"
        ElseIf SwitchType = 1 Then
            SwitchTypeNumberToText = "OnScreen"
        ElseIf SwitchType = 2 Then
            SwitchTypeNumberToText = "AlwaysOn"
        ElseIf SwitchType = 3 Then
            SwitchTypeNumberToText = "SwitchReverse"
        ElseIf SwitchType = 4 Then
            SwitchTypeNumberToText = "Controller"
        Else
            SwitchTypeNumberToText = ""
        End If

    End Function

    ''' <summary>
    ''' The switch type text is stored as passed, with no check against the five known names. CLng
    ''' and CSng throw on a non-numeric id or width.
    ''' </summary>
    Public Sub AddImplement(ByVal newid As String, ByVal newname As String, ByVal newwidth As String, ByVal newswitchtype As String)
        PWXMLImplementsCount += 1
        ReDim Preserve PWXMLImplements(PWXMLImplementsCount - 1)
        PWXMLImplements(PWXMLImplementsCount - 1).Id = CLng(newid)
        PWXMLImplements(PWXMLImplementsCount - 1).Name = newname
        PWXMLImplements(PWXMLImplementsCount - 1).SwitchType = newswitchtype
        PWXMLImplements(PWXMLImplementsCount - 1).Width = CSng(newwidth)
    End Sub

    Public Sub AddImplement(ByVal newid As String, ByVal newname As String, ByVal newwidth As String, ByVal newswitchtype As Integer)
        ' A number outside 0 to 4 converts to "", which is then stored as the switch type.
        Dim switchtexttype As String = SwitchTypeNumberToText(newswitchtype)
        PWXMLImplementsCount += 1
        ReDim Preserve PWXMLImplements(PWXMLImplementsCount - 1)
        PWXMLImplements(PWXMLImplementsCount - 1).Id = CLng(newid)
        PWXMLImplements(PWXMLImplementsCount - 1).Name = newname
        PWXMLImplements(PWXMLImplementsCount - 1).SwitchType = switchtexttype
        PWXMLImplements(PWXMLImplementsCount - 1).Width = CSng(newwidth)
    End Sub

    ' *************************************************************************
    ' * Name:    DeleteImplement
    ' * Purpose: Sets the implement name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub DeleteImplement(ByVal id As Long)
        ' Here id is the array index. The entry is renamed, not removed.
        PWXMLImplements(id).Name = "DELETED"
    End Sub

    ' *************************************************************************
    ' * Name:    UpdateImplement
    ' * Purpose: Updates the implement details 
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub UpdateImplement(ByVal id As Long, ByVal st As String, ByVal newwidth As String, ByVal newswitchtype As String)
        ' Here id is the array index. Switch type text is stored as given, and CSng throws on
        ' empty or non-numeric width.
        PWXMLImplements(id).Name = st
        PWXMLImplements(id).SwitchType = newswitchtype
        PWXMLImplements(id).Width = CSng(newwidth)
    End Sub

#End Region

#Region "Operation Modifiers"


    ' *************************************************************************
    ' * Name:    ReadOperations
    ' * Purpose: Extracts the operation type definitions from the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' *************************************************************************
    Public Sub ReadOperations()

        ' Temp vars
        Dim templist As System.Xml.XmlNodeList                          ' List of nodes in DOM matching binds to req'd information node path
        Dim tempnode As System.Xml.XmlNode                              ' Working copy of requested nodes from templist

        Dim i As Long                                                   ' Loop counter
        Dim j As Long                                                   ' Second loop counter

        ' Build list of nodes matching path in templist
        templist = xmlDoc.SelectNodes("//operationTypes[1]/*")            ' Query the DOM and collect nodes containing Operation Types
        PWXMLOperationsCount = templist.Count                              ' Write the total number of operation types
        ReDim Preserve PWXMLOperations(PWXMLOperationsCount - 1)          ' Resize array accordingly

        ' Loop through templist getting details of operation types
        For i = 0 To PWXMLOperationsCount - 1                        ' For every node in the list

            tempnode = templist.Item(CInt(i))                        ' Set the temporary node to the current item in the list

            If LCase(tempnode.Name) = "operationtype" Then               ' Check if it is an operaton type

                ' Store the id for the operation type
                PWXMLOperations(i).Id = CLng(tempnode.Attributes(0).InnerText)

                ' store the information elements
                For j = 0 To tempnode.ChildNodes.Count - 1           ' For all the variable structure information

                    ' Extract the operation name
                    If tempnode.ChildNodes.Item(j).Name = "name" Then
                        PWXMLOperations(i).Name = tempnode.ChildNodes.Item(CInt(j)).InnerText
                    End If

                    ' Extract the tied to form reference
                    If tempnode.ChildNodes.Item(j).Name = "tiedToForm" Then
                        ' Val reads only the leading number, with "." as the decimal point, and
                        ' returns 0 for empty or non-numeric text. A blank <tiedToForm> therefore
                        ' gives form id 0 instead of an error, and a missing element leaves the
                        ' field unchanged.
                        PWXMLOperations(i).TiedToFormId = CLng(Val(tempnode.ChildNodes.Item(CInt(j)).InnerText))
                    End If
                Next

            End If                                                      ' Next Node 
        Next

    End Sub

    ' *************************************************************************
    ' * Name:    AddOperation
    ' * Purpose: Adds an operation to the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub AddOperation(ByVal newid As String, ByVal newname As String, ByVal newformid As String)
        PWXMLOperationsCount += 1
        ReDim Preserve PWXMLOperations(PWXMLOperationsCount - 1)
        PWXMLOperations(PWXMLOperationsCount - 1).Id = CLng(newid)
        PWXMLOperations(PWXMLOperationsCount - 1).Name = newname
        ' Unlike ReadOperations, this uses CLng, so empty or non-numeric form id text throws.
        PWXMLOperations(PWXMLOperationsCount - 1).TiedToFormId = CLng(newformid)
    End Sub

    ' *************************************************************************
    ' * Name:    DeleteOperation
    ' * Purpose: Sets the operation name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub DeleteOperation(ByVal id As Long)
        PWXMLOperations(id).Name = "DELETED"
    End Sub

    ' *************************************************************************
    ' * Name:    UpdateOperation
    ' * Purpose: Updates the operation details 
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub UpdateOperation(ByVal id As Long, ByVal st As String, ByVal newformid As String)
        PWXMLOperations(id).Name = st
        ' CLng here throws on empty or non-numeric form id text.
        PWXMLOperations(id).TiedToFormId = CLng(newformid)
    End Sub

#End Region

#Region "Sites Modifiers"

    ' *************************************************************************
    ' * Name:    AddSite
    ' * Purpose: Adds a site definition to the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    Needs to be called from sites screen.
    ' *          It is not possible to change the id of an existing site
    ' *          as we lose track of the data associated with the
    ' *************************************************************************

    Public Sub AddSite(ByVal newid As String, ByVal newname As String)
        ' The Id is kept as the text given, and no check is made for an existing Id or name. The
        ' customer fields start empty.
        PWXMLSitesCount += 1
        ReDim Preserve PWXMLSites(PWXMLSitesCount - 1)
        PWXMLSites(PWXMLSitesCount - 1).Id = newid
        PWXMLSites(PWXMLSitesCount - 1).Name = newname
        PWXMLSites(PWXMLSitesCount - 1).CustomerId = ""
        PWXMLSites(PWXMLSitesCount - 1).CustomerName = ""
    End Sub

    ' *************************************************************************
    ' * Name:    DeleteSite
    ' * Purpose: Sets the site name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub DeleteSite(ByVal id As Long)
        PWXMLSites(id).Name = "DELETED"
    End Sub

    ' *************************************************************************
    ' * Name:    UpdateSite
    ' * Purpose: Updates the site name 
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from alriria definsion screen.
    ' *************************************************************************

    Public Sub UpdateSite(ByVal id As Long, ByVal st As String)
        PWXMLSites(id).Name = st
    End Sub

    ' *************************************************************************
    ' * Name:    FindSite
    ' * Purpose: Finds a site in the definitions array 
    ' *          If site not found adds it with an id of -1.
    ' * Inputs:  SiteName - string containing name of site
    ' * Outputs: Site - index of site in PWXMLSites array
    ' * Note:    Header links to Area
    ' *************************************************************************

    Public Function FindSite(ByVal SiteName As String) As Long

        ' Declare any arrays and variables
        Dim site As Long                                                ' Loop counter

        ' Look for area in site subdata and return the index:

        For site = 0 To PWXMLSitesCount - 1
            ' This matches on Name only and returns the first hit.
            If PWXMLSites(site).Name = SiteName Then
                FindSite = site
                Exit Function
            End If
        Next site

        ' Area not found
        ' Area added to XMLdefinitions
        AddSite("-1", SiteName)
        ' When no name matches, the site was just appended with Id "-1", so it is the last entry.
        ' For example, with 4 sites before the call the returned index is 4.
        FindSite = PWXMLSitesCount - 1                                             ' Return the highest site index number


    End Function

    ' *************************************************************************
    ' * Name:    FindSiteAndId
    ' * Purpose: Finds a site in the definitions array 
    ' *          If site not found adds it to array.
    ' * Inputs:  SiteId   - String containing unique id of site
    ' *          SiteName - string containing name of site
    ' * Outputs: Site - index of site in PWXMLSites array
    ' * Note:    Header links to Area
    ' *************************************************************************

    Public Function FindSiteAndId(ByVal SiteId As String, ByVal SiteName As String) As Long

        ' Declare any arrays and variables
        Dim site As Long                                                ' Loop counter

        ' Look for area in site subdata and return the index:
        For site = 0 To PWXMLSitesCount - 1
            ' This matches on name only. SiteId is used only when a new entry is added, so an
            ' existing site with this name is returned even if its Id differs.
            If PWXMLSites(site).Name = SiteName Then
                FindSiteAndId = site
                Exit Function
            End If
        Next site

        ' Area not found
        ' Area added to XMLdefinitions
        AddSite(SiteId, SiteName)
        FindSiteAndId = PWXMLSitesCount - 1                                             ' Return the highest site index number


    End Function

    ' *************************************************************************
    ' * Name:    AddCustomerDetailsToSite
    ' * Purpose: Adds detail of the customer to a site in the PWXMLSites array.
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    .
    ' *************************************************************************
    Public Sub AddCustomerDetailsToSite(ByVal SiteIndex As Long, ByVal CustomerId As String, ByVal CustomerName As String)
        ' Add the customer detail for the site passed.
        PWXMLSites(SiteIndex).CustomerId = CustomerId
        ' SiteIndex is an array index, as returned by FindSite, not the site Id.
        PWXMLSites(SiteIndex).CustomerName = CustomerName
    End Sub

#End Region

#Region "Feature Modifiers"

    ' *************************************************************************
    ' * Name:    ReadFeatures
    ' * Purpose: Extracts the Feature definitions from the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' *************************************************************************
    Public Sub ReadFeatures()

        ' Temp vars
        Dim templist As System.Xml.XmlNodeList                          ' List of nodes in DOM matching binds to req'd information node path
        Dim tempnode As System.Xml.XmlNode                              ' Working copy of requested nodes from templist

        Dim i As Long                                                   ' Loop counter
        Dim j As Long                                                   ' Second loop counter

        ' Build list of nodes matching path in templist
        templist = xmlDoc.SelectNodes("//features[1]/*")                ' Query the DOM and collect nodes containing Feature info
        PWXMLFeaturesCount = 0                                          ' Start the feature count afresh for this read
        PWXMLFeatureGroupsCount = 0                                     ' Start the feature group count afresh for this read

        ' Loop through thelist of features reading the data
        For i = 0 To templist.Count - 1                                 ' For every node in the list

            ' Set the temporary node to the current item in the list
            tempnode = templist.Item(CInt(i))

            ' Check if the node is a feature
            If LCase(tempnode.Name) = "feature" Then

                ' Increment the feaatures count
                PWXMLFeaturesCount += 1
                ' Only <feature> and <featuregroup> children take a slot, so the two kinds may be
                ' mixed under <features>. By position, the first attribute is the feature Id and
                ' the second is its group Id.
                ReDim Preserve PWXMLFeatures(PWXMLFeaturesCount - 1)

                ' Store the id for the feature
                PWXMLFeatures(PWXMLFeaturesCount - 1).Id = CLng(tempnode.Attributes(0).InnerText)

                ' Store the group id for the feature
                PWXMLFeatures(PWXMLFeaturesCount - 1).GroupId = CLng(tempnode.Attributes(1).InnerText)


                ' store the information elements
                For j = 0 To tempnode.ChildNodes.Count - 1          ' For all the variable structure information

                    ' Extract the name
                    If tempnode.ChildNodes.Item(j).Name = "name" Then
                        PWXMLFeatures(PWXMLFeaturesCount - 1).Name = tempnode.ChildNodes.Item(CInt(j)).InnerText
                    End If

                    ' Extract the type
                    If tempnode.ChildNodes.Item(j).Name = "type" Then
                        PWXMLFeatures(PWXMLFeaturesCount - 1).Type = tempnode.ChildNodes.Item(CInt(j)).InnerText
                    End If

                    ' Extract the width
                    If tempnode.ChildNodes.Item(j).Name = "width" Then
                        ' CDbl uses the current culture, and empty text throws.
                        PWXMLFeatures(PWXMLFeaturesCount - 1).Width = CDbl(tempnode.ChildNodes.Item(CInt(j)).InnerText)
                    End If

                Next
            End If

            ' Check if the node is a featuregroup
            If LCase(tempnode.Name) = "featuregroup" Then

                ' Increment the feature groups count
                PWXMLFeatureGroupsCount += 1
                ' The group Id comes from the first attribute by position.
                ReDim Preserve PWXMLFeatureGroups(PWXMLFeatureGroupsCount - 1)

                ' Store the id for the feature group
                PWXMLFeatureGroups(PWXMLFeatureGroupsCount - 1).Id = CLng(tempnode.Attributes(0).InnerText)

                ' store the information elements
                For j = 0 To tempnode.ChildNodes.Count - 1          ' For all the variable structure information

                    ' Extract the name
                    If tempnode.ChildNodes.Item(j).Name = "name" Then
                        PWXMLFeatureGroups(PWXMLFeatureGroupsCount - 1).Name = tempnode.ChildNodes.Item(CInt(j)).InnerText
                    End If

                Next
            End If

        Next i

    End Sub

    ''' <summary>
    ''' This returns the name of the first group with this Id, or "" when none matches.
    ''' </summary>
    Public Function FindFeatureGroupByID(ByVal ID As Long) As String
        Dim FeatureGroupIndex As Long
        FindFeatureGroupByID = ""
        For FeatureGroupIndex = 0 To PWXMLFeatureGroupsCount - 1
            If PWXMLFeatureGroups(FeatureGroupIndex).Id = ID Then
                FindFeatureGroupByID = PWXMLFeatureGroups(FeatureGroupIndex).Name
                Exit For
            End If
        Next
    End Function

    Public Function FindFeatureGroupIDFromName(ByVal GroupName As String) As Long
        Dim FeatureGroupIndex As Long
        ' The result is -1 when no group has this name. That is the same value used for "No
        ' Group", so a feature given an unknown group name ends up ungrouped.
        FindFeatureGroupIDFromName = -1
        For FeatureGroupIndex = 0 To PWXMLFeatureGroupsCount - 1
            If PWXMLFeatureGroups(FeatureGroupIndex).Name = GroupName Then
                FindFeatureGroupIDFromName = PWXMLFeatureGroups(FeatureGroupIndex).Id
                Exit For
            End If
        Next
    End Function

    Public Sub UpdateFeature(ByVal index As Long, ByVal FeatureName As String, ByVal GroupName As String, ByVal FeatureType As String, ByVal FeatureWidth As String)

        Dim FeatureGroupID As Long

        ' "No Group" maps to -1 without a search.
        If GroupName = "No Group" Then
            FeatureGroupID = -1
        Else
            FeatureGroupID = FindFeatureGroupIDFromName(GroupName)
        End If

        PWXMLFeatures(index).Name = FeatureName
        PWXMLFeatures(index).GroupId = FeatureGroupID
        PWXMLFeatures(index).Type = FeatureType
        If FeatureType = "ContinuousWidth" Then
            If FeatureWidth = "" Then
                PWXMLFeatures(index).Width = 0
            Else
                PWXMLFeatures(index).Width = Convert.ToDouble(FeatureWidth)
            End If
        Else
            PWXMLFeatures(index).Width = 0
        End If
    End Sub

    ' *************************************************************************
    ' * Name:    AddFeature
    ' * Purpose: Adds a feature definition to the DOM
    ' * Inputs:  None
    ' * Outputs: None
    ' * Note:    Needs to be called from Feature setup screen.
    ' *************************************************************************

    Public Sub AddFeature(ByVal FeatureID As String, ByVal FeatureName As String, ByVal GroupName As String, ByVal FeatureType As String, ByVal FeatureWidth As String)

        Dim FeatureGroupID As Long

        If GroupName = "No Group" Then
            FeatureGroupID = -1
        Else
            FeatureGroupID = FindFeatureGroupIDFromName(GroupName)
        End If


        PWXMLFeaturesCount += 1
        ReDim Preserve PWXMLFeatures(PWXMLFeaturesCount - 1)
        PWXMLFeatures(PWXMLFeaturesCount - 1).Id = CLng(FeatureID)
        PWXMLFeatures(PWXMLFeaturesCount - 1).Name = FeatureName
        PWXMLFeatures(PWXMLFeaturesCount - 1).GroupId = FeatureGroupID
        PWXMLFeatures(PWXMLFeaturesCount - 1).Type = FeatureType
        ' The width rules are the same as in UpdateFeature: 0 unless the type is ContinuousWidth
        ' and a width is given.
        If FeatureType = "ContinuousWidth" Then
            If FeatureWidth = "" Then
                PWXMLFeatures(PWXMLFeaturesCount - 1).Width = 0
            Else
                PWXMLFeatures(PWXMLFeaturesCount - 1).Width = Convert.ToDouble(FeatureWidth)
            End If
        Else
            PWXMLFeatures(PWXMLFeaturesCount - 1).Width = 0
        End If


    End Sub

    ' *************************************************************************
    ' * Name:    DeleteFeature
    ' * Purpose: Sets the feature name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from Feature setup screen.
    ' *************************************************************************

    Public Sub DeleteFeature(ByVal index As Long)
        PWXMLFeatures(index).Name = "DELETED"

    End Sub

    ' *************************************************************************
    ' * Name:    AddFeatureGroup
    ' * Purpose: Adds a feature group 
    ' * Inputs:  FeatureGroupName - string containing new group name
    ' * Outputs: None
    ' * Note:    Needs to be called from Feature Setup Screen
    ' *          Finds an unused group id for the new group.
    ' *************************************************************************

    Public Sub AddFeatureGroup(ByVal FeatureGroupName As String)

        PWXMLFeatureGroupsCount += 1
        ReDim Preserve PWXMLFeatureGroups(PWXMLFeatureGroupsCount - 1)
        PWXMLFeatureGroups(PWXMLFeatureGroupsCount - 1).Id = CLng(FindFeatureGroupUniqueIdAsString)
        PWXMLFeatureGroups(PWXMLFeatureGroupsCount - 1).Name = FeatureGroupName

    End Sub

    ' *************************************************************************
    ' * Name:    UpdateFeatureGroup
    ' * Purpose: Updates the name of a feature group
    ' * Inputs:  
    ' *          FeatureGroupName - string containing new group name
    ' * Outputs: None
    ' * Note:    Needs to be called from Feature Setup screen
    ' *************************************************************************

    Public Sub UpdateFeatureGroup(ByVal index As Long, ByVal FeatureGroupName As String)

        PWXMLFeatureGroups(index).Name = FeatureGroupName

    End Sub

    ' *************************************************************************
    ' * Name:    DeleteFeatureGroup
    ' * Purpose: Sets the Feature Group name to "DELETED" indicating will be marked for deletion
    ' * Inputs:  
    ' * Outputs: None
    ' * Note:    Needs to be called from Feature setup screen.
    ' *************************************************************************

    Public Sub DeleteFeatureGroup(ByVal index As Long)

        PWXMLFeatureGroups(index).Name = "DELETED"
    End Sub

    ' *************************************************************************
    ' * Name:    FindFeatureGroupUniqueIdAsString
    ' * Purpose: Finds a unused id in the FeatureGroup Array
    ' * Inputs:  None
    ' * Outputs: String containing new id
    ' * Note:    Needs to be called from FeatureSetup
    ' *************************************************************************

    Public Function FindFeatureGroupUniqueIdAsString() As String

        ' Declare any arrays and variables
        Dim duplicate As Boolean                                        ' Duplicate flag
        Dim group As Long                                               ' Loop counter
        Dim groupid As Long                                             ' unique id to be returned

        ' This finds the smallest positive Id that no group holds. For example, with Ids 1, 2 and
        ' 4 the result is "3". Groups renamed "DELETED" still hold their Ids, so those Ids are not
        ' handed out again. Each pass rescans the whole array.
        duplicate = True
        groupid = 1
        Do
            ' Assume no duplicates until otherwise proven
            duplicate = False

            For group = 0 To PWXMLFeatureGroupsCount - 1
                If PWXMLFeatureGroups(group).Id = groupid Then
                    duplicate = True
                End If
            Next group

            If duplicate Then groupid = groupid + 1
        Loop Until duplicate = False                                    ' Keep repeating until no duplicate is found

        FindFeatureGroupUniqueIdAsString = groupid.ToString
    End Function

#End Region

#Region "Form Modifiers"

    ' *************************************************************************
    ' * Name:    AddForm
    ' * Purpose: Adds a form definition to the DOM
    ' * Inputs:  form name
    ' * Outputs: None
    ' * Note:    Needs to be called from editform modal screen.
    ' *************************************************************************

    Public Sub AddForm(ByVal formname As Object)
        ' Add a new form to the array
        PWXMLFormsCount += 1
        ReDim Preserve PWXMLForms(PWXMLFormsCount - 1)
        PWXMLForms(PWXMLFormsCount - 1).Id = GetUniqueFormIdFromForm()   ' The unused ID for the new form
        PWXMLForms(PWXMLFormsCount - 1).Name = CStr(formname)
    End Sub

    Public Function AddFormReturnIndex(ByVal formname As Object) As Long
        ' Add a new form to the array
        PWXMLFormsCount += 1
        ReDim Preserve PWXMLForms(PWXMLFormsCount - 1)
        PWXMLForms(PWXMLFormsCount - 1).Id = GetUniqueFormIdFromForm()   ' The unused ID for the new form
        PWXMLForms(PWXMLFormsCount - 1).Name = CStr(formname)
        ' This returns the array index of the new form, not its Id.
        AddFormReturnIndex = PWXMLFormsCount - 1
    End Function

    Private Function GetUniqueFormIdFromForm() As Long

        ' Declare any arrays and variables
        Dim duplicate As Boolean                                        ' Duplicate flag
        Dim Form As Long                                                ' Loop counter
        Dim FormId As Long                                              ' unique id to be returned

        ' This finds the smallest positive Id that no form holds, e.g. 3 when 1, 2 and 5 are
        ' taken. AddForm calls it after the count and array have grown, so the new slot is
        ' included in the scan.
        duplicate = True
        FormId = 1
        Do
            ' Assume no duplicates until otherwise proven
            duplicate = False

            For Form = 0 To PWXMLFormsCount - 1
                If PWXMLForms(Form).Id = FormId Then
                    duplicate = True
                End If
            Next Form

            If duplicate Then FormId = FormId + 1
        Loop Until duplicate = False                                    ' Keep repeating until no duplicate is found

        GetUniqueFormIdFromForm = FormId

    End Function

    ' *************************************************************************
    ' * Name:    FindFormNameAsId
    ' * Purpose: Returns the formid of a named form
    ' * Inputs:  
    ' * Outputs: FormId (returns -1 if not found)
    ' * Note:    Searches the PWXMLForms array to find details.
    ' *************************************************************************

    Public Function FindFormNameAsId(ByVal formname As String) As Long

        ' Declare any arrays and variables
        Dim form As Long                                                ' Loop counter
        FindFormNameAsId = -1

        ' Look for form in form array and return the ID:
        For form = 0 To PWXMLFormsCount - 1
            ' There is no early exit, so when names repeat, the Id of the last match is returned.
            ' The result is -1 when no form has this name.
            If PWXMLForms(form).Name = formname Then
                FindFormNameAsId = PWXMLForms(form).Id
                ' no break as name could be repeated
            End If
        Next form

    End Function
    ' *************************************************************************
    ' * Name:    FindFormNameFromOpTypeName
    ' * Purpose: Returns the formname of a form given an operation type name.
    ' * Inputs:  
    ' * Outputs: FormName
    ' * Note:    Searches the PWXMLOperations and PWXMLForms arrays to find details.
    ' *************************************************************************
    Public Function FindFormNameFromOpTypeName(ByVal optypename As String) As String

        ' Declare any arrays and variables
        Dim optype As Long
        Dim Form As Long
        FindFormNameFromOpTypeName = ""

        ' Look for the operation type, then for its form, and return the form name:
        For optype = 0 To PWXMLOperationsCount - 1
            ' Several operation types may share a name. If no form matches the first one's
            ' TiedToFormId, later ones with the same name are tried. The result is "" when nothing
            ' matches.
            If PWXMLOperations(optype).Name = optypename Then
                For Form = 0 To PWXMLFormsCount - 1
                    If PWXMLForms(Form).Id = PWXMLOperations(optype).TiedToFormId Then
                        FindFormNameFromOpTypeName = PWXMLForms(Form).Name
                        Exit Function
                    End If
                Next Form
            End If
        Next optype

    End Function

    ' *************************************************************************
    ' * Name:    FindOperationUniqueIdAsString
    ' * Purpose: Finds a unused id in the Operation Array
    ' * Inputs:  None
    ' * Outputs: String containing new id
    ' * Note:    Needs to be called from OperationDefinition
    ' *************************************************************************

    Public Function FindOperationUniqueIdAsString() As String

        ' Declare any arrays and variables
        Dim duplicate As Boolean                                        ' Duplicate flag
        Dim operation As Long                                           ' Loop counter
        Dim operationid As Long                                         ' unique id to be returned

        duplicate = True
        ' Operation Ids start at 15 rather than 1, so this never returns a value below 15. For
        ' example, with 15 and 16 taken the result is "17", and with only 3 and 20 taken it is
        ' "15".
        operationid = &HF ' Start operation no at 15
        Do
            ' Assume no duplicates until otherwise proven
            duplicate = False

            For operation = 0 To PWXMLOperationsCount - 1
                If PWXMLOperations(operation).Id = operationid Then
                    duplicate = True
                End If
            Next operation

            If duplicate Then operationid = operationid + 1
        Loop Until duplicate = False                                    ' Keep repeating until no duplicate is found

        FindOperationUniqueIdAsString = operationid.ToString

    End Function

#End Region

#End Region


#Region "Advanced XML Manipulation Functions"

    ' *************************************************************************
    ' * Name:   ReadWholeFile
    ' * Purpose: Takes an xml file and reads all relevant data items into memory.
    ' * Inputs:  String containing file path/name
    ' * Returns:Boolean indicating success or failure.
    ' *************************************************************************
    Public Function ReadWholeFile(ByVal filename As String) As Boolean

        ' declare variables
        Dim Success As Boolean

        ' Read the file into memory
        If LoadXMLFile(filename) Then

            ' False is returned only when the load fails. An exception from any Read call below,
            ' such as CLng on a non-numeric id, is not caught here and reaches the caller.
            ReadSitesandAreas()
            ReadVehicles()
            ReadImplements()
            ReadOperations()
            ReadOperators()
            ' ReadFeatures fills both the feature and the feature-group arrays, so there is no
            ' separate group read.
            ReadFeatures()
            ReadForms()
            Success = True
        Else
            Success = False
        End If

        Return Success

    End Function

    ' *************************************************************************
    ' * Name:   CheckXMLString
    ' * Purpose: Checks an XMLString for brackets and quotes
    ' * Inputs:  String to check and Length of String to check
    ' * Returns:Boolean indicating success or failure.
    ' *************************************************************************

    Public Function CheckXMLString(ByVal st As String, ByVal le As Long) As Boolean
        CheckXMLString = True
        ' Empty text, or text longer than le, fails. Mid is 1-based, so the loop runs from 1. For
        ' example, with le = 20, "Plough" passes and 6" disc fails because of the quote. A Nothing
        ' string throws on Length.
        If st.Length = 0 Or st.Length > le Then
            CheckXMLString = False
        Else
            For i As Long = 1 To st.Length
                Dim testch As String = Mid(st, CInt(i), 1)

                If testch = "<" Or testch = ">" Or testch = Chr(34) Then
                    CheckXMLString = False

                End If
            Next
        End If

    End Function

    Public Sub DeleteForm(ByVal formindex As Integer)
        PWXMLForms(formindex).Name = "DELETED"
        ' The form is renamed first, then DeleteNoteItem is called for each item index from 0 to
        ' that form's FormItemsCount - 1.
        For i As Integer = 0 To PWXMLForms(formindex).FormItemsCount - 1
            DeleteNoteItem(formindex, i)
        Next
    End Sub

    Public Function FormTypeStringForNumber(ByVal FormTypeNumber As Integer) As String
        ' Numbers 0 to 4 map to form field types, and any other number gives "".
        If FormTypeNumber = 0 Then
            Return "Text"
        ElseIf FormTypeNumber = 1 Then
            Return "List"
        ElseIf FormTypeNumber = 2 Then
            Return "WholeNumber"
        ElseIf FormTypeNumber = 3 Then
            Return "DecimalNumber"
        ElseIf FormTypeNumber = 4 Then
            Return "YesNo"
        Else
            Return ""
        End If
    End Function

    Public Function ValidateXMLString(ByVal xmlstring As String) As String
        ' The index is Int16, so input of 32,768 characters or more throws an OverflowException.
        Dim index As Int16
        ValidateXMLString = ""

        For index = 0 To xmlstring.Length - 1
            ' Letters and digits of any script, as Char.IsLetterOrDigit defines them, are kept
            ' along with '+', '-', space and '.', and everything else is dropped. For example,
            ' "Width <6.5m>" becomes "Width 6.5m". Empty input returns "".
            If Char.IsLetterOrDigit(xmlstring, index) Or (xmlstring(index) = "+") Or (xmlstring(index) = "-") Or (xmlstring(index) = " ") Or (xmlstring(index) = ".") Then
                ValidateXMLString = ValidateXMLString & xmlstring(index)
            End If
        Next
    End Function

#End Region

#End Region


End Class
