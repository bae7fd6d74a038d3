' A form for building a soil analysis template: the user names it, moves test items from an
' available list to a selected list, and saves it to the API. On load it fills the category combo,
' fetches the group's test items once into a field, and filters them by the chosen category.
' Changing the category rebuilds both lists from that cached field. Both list boxes hold pairs of
' a test item and its display label, and every move replaces a box's whole DataSource with a
' re-sorted copy. Save validates the form, turns the selected items' ids and the name into a DTO,
' and posts it.
Imports SolriNo.ExceptionHandling
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model

Public Class AddSoilAnalysisTemplate
	Implements IsForm
	Private formValidatorMain As FormValidation

	''' <summary>
	''' Holds the unfiltered fetch result. It stays Nothing until a fetch succeeds, and the
	''' category-change handler checks for that.
	''' </summary>
	Private testItems As List(Of TestItemDTO)


	Public Sub New()

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

		formValidatorMain = New FormValidation(MainLayoutPanel)
	End Sub

	Private Sub AddSoilAnalysisTemplate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' The categories must be set first, because filterTestItems reads the combo's selected
		' item.
		initAnalysisCategories()
		initLists(getTestItems())
	End Sub

	Private Sub initAnalysisCategories()
		' set the data sources on the combos
		Dim analysisCategories As List(Of String) = New List(Of String)
		analysisCategories.Add("Soil Analysis")

		'Show pcn options only if client has this option enabled
		If (CoreSecurity.PCNModuleContext = True) Then
			analysisCategories.Add("PCN Analysis")
		End If

		' Setting DataSource and SelectedIndex raises SelectedIndexChanged while testItems is
		' still Nothing, so that handler does nothing at this point.
		AnalysisCategoryComboBox.DataSource = analysisCategories
		AnalysisCategoryComboBox.SelectedIndex = 0
	End Sub

	Private Function getTestItems() As List(Of TestItemDTO)
		Dim loggedinUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

		Dim result As APIResponsePayload(Of List(Of TestItemDTO)) = HandleRequest(Function()
																					  Return BlackBoxAPI.testItemControllerApi.GetTestItems(loggedinUser.Group.Id, False)
																				  End Function, Nothing, True, True)

		' On failure the caller receives an empty list.
		If Not (result.isSuccessful) Then
			Return New List(Of TestItemDTO)
		End If

		' The full list is cached so that a later category change can filter it again without
		' another request.
		testItems = result.getData
		Return filterTestItems()


	End Function

	''' <summary>
	''' Soil keeps only items whose Element is exactly "P", "K", "Mg", "pH" or "OM", compared
	''' case-sensitively. PCN keeps items in the PCN category. ToList returns a new list, so sorting
	''' it later leaves the cache's order unchanged.
	''' </summary>
	Private Function filterTestItems() As List(Of TestItemDTO)
		If AnalysisCategoryComboBox.SelectedItem = "Soil Analysis" Then
			Return testItems.where(Function(testItem) testItem.Element.Equals("P") OrElse testItem.Element.Equals("K") OrElse testItem.Element.Equals("Mg") OrElse testItem.Element.Equals("pH") OrElse testItem.Element.Equals("OM")).ToList
		ElseIf AnalysisCategoryComboBox.SelectedItem = "PCN Analysis" Then
			Return testItems.Where(Function(testItem) testItem.Category.Equals(TestItemDTO.CategoryEnum.PCN)).ToList
		End If
	End Function

	Private Sub IsForm_Validate() Implements IsForm.Validate


		formValidatorMain.clearValidationErrors()
		If (FormValidation.isInputEmpty(TemplateNameInput.Text)) Then
			formValidatorMain.addValidationError("Please enter a template name", TemplateNameGroupBox, 12)
		End If


	End Sub


	Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus

		Return formValidatorMain.isDirty

	End Function

	Public Function Serialize() As Object Implements IsForm.Serialize
		' Reads the box's current Items, so the id order follows the Id sort kept on every move.
		' For example, selected items with Ids 7 and 3 are serialized as {3, 7}.
		Dim testItems = SelectedTestItemsBox.Items.Cast(Of KeyValuePair(Of TestItemDTO, String)).ToArray

		Dim selectedTestItemIds = testItems.Select(Function(testItemKV) testItemKV.Key).ToList.Select(Function(testItem) testItem.Id).ToList

		Return New NewSoilAnalysisTemplateDTO(TemplateNameInput.Text, selectedTestItemIds)
	End Function

	Public Function Save() As Boolean Implements IsForm.Save
		' Validation runs before anything is sent, so an empty name returns False without an API
		' call. An unsuccessful response also returns False.
		IsForm_Validate()
		If Not (formValidatorMain.isValid) Then
			Return False
		End If

		Dim newSoilAnalysisTemplate As Object = Serialize()
		Dim loggedinUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

		Dim result As APIResponsePayload(Of SoilAnalysisTemplateDTO) = HandleRequest(Function()
																						 Return BlackBoxAPI.soilAnalysisTemplateControllerApi.AddSoilAnalysisTemplate(loggedinUser.Company.Id, loggedinUser.Group.Id, newSoilAnalysisTemplate)
																					 End Function, Nothing, True, True)
		If Not (result.isSuccessful) Then
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' Clearing the other box keeps a selection in only one box at a time.
	''' </summary>
	Private Sub SelectedTestItemsBox_Click(sender As Object, e As EventArgs) Handles SelectedTestItemsBox.Click
		AvailableTestItemsBox.SelectedItem = Nothing
	End Sub

	Private Sub AvailableTestItemsBox_Click(sender As Object, e As EventArgs) Handles AvailableTestItemsBox.Click
		SelectedTestItemsBox.SelectedItem = Nothing
	End Sub

	Private Sub initLists(testItems As List(Of TestItemDTO))
		' Sorts the passed list in place by Id so both boxes start in the same order the move
		' handlers keep.
		testItems.Sort(Function(x, y) x.Id.CompareTo(y.Id))

		AvailableTestItemsBox.DisplayMember = "Value" 'property of viewmodel
		AvailableTestItemsBox.ValueMember = "Key" 'property of viewmodel

		SelectedTestItemsBox.DisplayMember = "Value" 'property of viewmodel
		SelectedTestItemsBox.ValueMember = "Key" 'property of viewmodel

		' Each label is the element followed by the description in brackets. For example, Element
		' "P" with Description "Phosphorus" becomes "P (Phosphorus)".
		Dim extendedTestItems As List(Of KeyValuePair(Of TestItemDTO, String)) =
			(From testitem In testItems
			 Let newDescription = (testitem.Element & " " & "(" & testitem.Description & ")")
			 Let extendedTestItem = New KeyValuePair(Of TestItemDTO, String)(testitem, newDescription)
			 Select extendedTestItem).ToList

		AvailableTestItemsBox.DataSource = extendedTestItems
		' A fresh empty list means switching category drops every earlier selection.
		SelectedTestItemsBox.DataSource = New List(Of KeyValuePair(Of TestItemDTO, String))

		AvailableTestItemsBox.SelectedItem = Nothing
		SelectedTestItemsBox.SelectedItem = Nothing

	End Sub

	Private Sub AddTestItemButton_Click(sender As Object, e As EventArgs) Handles AddTestItemButton.Click

		If (Not IsNothing(AvailableTestItemsBox.SelectedItem)) Then
			Dim testItemToAdd = CType(AvailableTestItemsBox.SelectedItem, KeyValuePair(Of TestItemDTO, String))
			'add to new test item list
			Dim selectedItems As List(Of KeyValuePair(Of TestItemDTO, String)) = SelectedTestItemsBox.Items.Cast(Of KeyValuePair(Of TestItemDTO, String)).ToList
			selectedItems.Add(testItemToAdd)
			selectedItems.Sort(Function(x, y) x.Key.Id.CompareTo(y.Key.Id))
			SelectedTestItemsBox.DataSource = selectedItems


			'remove from current test item list
			Dim availableItems As List(Of KeyValuePair(Of TestItemDTO, String)) = AvailableTestItemsBox.Items.Cast(Of KeyValuePair(Of TestItemDTO, String)).ToList
			' Remove matches the pair by value equality; it holds the same test item instance and
			' label, so the moved entry is found.
			availableItems.Remove(testItemToAdd)
			AvailableTestItemsBox.DataSource = availableItems

			AvailableTestItemsBox.SelectedItem = Nothing
			' Selecting the moved item in its new box lets the user undo the move with the
			' opposite button at once.
			SelectedTestItemsBox.SelectedItem = testItemToAdd
		End If
	End Sub

	Private Sub RemoveTestItemButton_Click(sender As Object, e As EventArgs) Handles RemoveTestItemButton.Click
		If (Not IsNothing(SelectedTestItemsBox.SelectedItem)) Then
			Dim testItemToRemove = CType(SelectedTestItemsBox.SelectedItem, KeyValuePair(Of TestItemDTO, String))
			'add to new test item list
			Dim availableItems As List(Of KeyValuePair(Of TestItemDTO, String)) = AvailableTestItemsBox.Items.Cast(Of KeyValuePair(Of TestItemDTO, String)).ToList
			availableItems.Add(testItemToRemove)
			availableItems.Sort(Function(x, y) x.Key.Id.CompareTo(y.Key.Id))
			AvailableTestItemsBox.DataSource = availableItems


			'remove from current test item list
			Dim selectedItems As List(Of KeyValuePair(Of TestItemDTO, String)) = SelectedTestItemsBox.Items.Cast(Of KeyValuePair(Of TestItemDTO, String)).ToList
			selectedItems.Remove(testItemToRemove)
			SelectedTestItemsBox.DataSource = selectedItems

			SelectedTestItemsBox.SelectedItem = Nothing
			AvailableTestItemsBox.SelectedItem = testItemToRemove
		End If
	End Sub


	Private Sub AnalysisCategoryComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AnalysisCategoryComboBox.SelectedIndexChanged
		If (Not IsNothing(testItems)) Then
			' Rebuilding needs the cached list, so nothing happens before a successful fetch or
			' after a failed one.
			initLists(filterTestItems())
		End If
	End Sub
End Class
