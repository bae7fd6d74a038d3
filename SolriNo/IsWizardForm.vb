''' <summary>
''' One page of a WizardView. The wizard hands its Cancel and Next clicks to the page shown, and
''' lets the page set up the Next button.
''' </summary>
Public Interface IsWizardForm
    Sub ProcessCancelButton()
    ''' <summary>
    ''' Returns True when the wizard may move on to the next page.
    ''' </summary>
    Function ProcessNextButton() As Boolean
    Sub UpdateNextButton(ByRef nextButton As Button)
End Interface
