Public Class SelectFieldForImportDialog

    Private fieldRefs As List(Of String)

    ''' <summary>
    ''' Set only by the OK click, so it stays Nothing if the form closes any other way.
    ''' </summary>
    Public dialogOutput As String

    Public Sub New(ByVal fieldRefs As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.fieldRefs = fieldRefs

    End Sub

    Private Sub SelectFieldForImportDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FieldRefCombo.DisplayMember = "Value" ' remember to set this to "Value" if using Strings
        FieldRefCombo.ValueMember = "Key" ' remember to set this to "Key" if using Strings

        Dim fieldRefList As List(Of KeyValuePair(Of String, String)) = New List(Of KeyValuePair(Of String, String))

        ' Key and value are both the reference string, so SelectedValue yields the chosen
        ' reference unchanged.
        fieldRefs.ForEach(Sub(fieldRef) fieldRefList.Add(New KeyValuePair(Of String, String)(fieldRef, fieldRef)))

        FieldRefCombo.DataSource = fieldRefList

        ' Fails when fieldRefs is empty, since index 0 must exist.
        FieldRefCombo.SelectedIndex = 0
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click

        dialogOutput = FieldRefCombo.SelectedValue

        Me.Close()

    End Sub

End Class
