''' <summary>
''' Lists one device's job files for the category checked by the radio buttons, and removes,
''' archives or restores the selected entries through the service helper.
''' </summary>
Public Class frmViewDeviceFiles
    Public SelectedDeviceGuid As String = ""
    ''' <summary>
    ''' Load sizes and positions the dialog only after the list has been filled.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmViewDeviceFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BuildList()
        dialog.UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' Rebuilds from scratch on every call. The Planned view joins three service lists in fixed
    ''' order: XML, then BBA, then shape files.
    ''' </summary>
    Private Sub BuildList()
        lstFiles.Items.Clear()
        If PlannedRadioButton.Checked = True Then
            BuildXMLList()
            BuildBBAList()
            BuildShapeList()
        ElseIf CompletedRadioButton.Checked = True Then
            BuildCompletedList()
        ElseIf ArchiveRadioButton.Checked = True Then
            BuildArchiveList()
        End If
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Planned files can only be removed, completed files removed or archived, and archived files
    ''' only restored.
    ''' </summary>
    Private Sub UpdateButtons()
        If PlannedRadioButton.Checked = True Then
            btnRemove.Enabled = True
            ArchiveButton.Enabled = False
            UnArchiveButton.Enabled = False
        ElseIf CompletedRadioButton.Checked = True Then
            btnRemove.Enabled = True
            ArchiveButton.Enabled = True
            UnArchiveButton.Enabled = False
        ElseIf ArchiveRadioButton.Checked = True Then
            btnRemove.Enabled = False
            ArchiveButton.Enabled = False
            UnArchiveButton.Enabled = True
        End If
    End Sub

    Private Sub BuildXMLList()
        Dim xmls() As String = BBCoreWSHelper.GetListOfFilesPlanned(SelectedDeviceGuid)

        ' An empty array, or one whose first entry is blank, adds nothing.
        If xmls.Count > 0 AndAlso xmls(0) <> "" Then
            For k = 0 To xmls.Count - 1
                lstFiles.Items.Add(xmls(k))
            Next
        End If
    End Sub

    Private Sub BuildBBAList()
        Dim bbas() As String = BBCoreWSHelper.GetListOfFilesBBA(SelectedDeviceGuid)

        If bbas.Count > 0 AndAlso bbas(0) <> "" Then
            For k = 0 To bbas.Count - 1
                lstFiles.Items.Add(bbas(k))
            Next
        End If
    End Sub

    Private Sub BuildShapeList()
        Dim shapes() As String = BBCoreWSHelper.GetListOfFilesShapeVRT(SelectedDeviceGuid)

        If shapes.Count > 0 AndAlso shapes(0) <> "" Then
            For k = 0 To shapes.Count - 1
                lstFiles.Items.Add(shapes(k))
            Next
        End If
    End Sub

    Private Sub BuildCompletedList()
        Dim xmls() As String = BBCoreWSHelper.GetListOfFilesCompleted(SelectedDeviceGuid)

        If xmls.Count > 0 AndAlso xmls(0) <> "" Then
            For k = 0 To xmls.Count - 1
                lstFiles.Items.Add(xmls(k))
            Next
        End If
    End Sub

    Private Sub BuildArchiveList()
        Dim archives() As String = BBCoreWSHelper.GetListOfFilesArchive(SelectedDeviceGuid)

        If archives.Count > 0 AndAlso archives(0) <> "" Then
            For k = 0 To archives.Count - 1
                lstFiles.Items.Add(archives(k))
            Next
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If MsgBox("Are you sure", MsgBoxStyle.YesNo, "Remove?") = MsgBoxResult.Yes Then
            ' The list allows extended multi-selection, so one confirmation applies to every
            ' selected entry.
            For k = 0 To lstFiles.SelectedItems.Count - 1
                Dim s As String = lstFiles.SelectedItems(k)
                If s <> "" Then
                    If PlannedRadioButton.Checked = True Then
                        ' Picks the remover by the last three characters, case-insensitive; e.g.
                        ' "Field.XML" uses the XML remover. Any other ending is skipped without
                        ' notice.
                        If LCase(Microsoft.VisualBasic.Right(s, 3)) = "xml" Then
                            BBCoreWSHelper.RemoveXMLVRTFileFromDeviceFolder(s, SelectedDeviceGuid)
                        End If
                        If LCase(Microsoft.VisualBasic.Right(s, 3)) = "bba" Then
                            BBCoreWSHelper.RemoveBBAVRTFileFromDeviceFolder(s, SelectedDeviceGuid)
                        End If
                        If LCase(Microsoft.VisualBasic.Right(s, 3)) = "shp" Then
                            BBCoreWSHelper.RemoveShapeVRTFileFromDeviceFolder(s, SelectedDeviceGuid)
                        End If
                    Else
                        ' Only the Completed view reaches here, since Remove is disabled for
                        ' archives.
                        BBCoreWSHelper.RemoveCompletedFileFromDeviceFolder(s, SelectedDeviceGuid)
                    End If
                End If
            Next
        End If

        ' Runs even when the user answers No.
        BuildList()
    End Sub

    ''' <summary>
    ''' Both the old and the new button raise CheckedChanged, so each switch rebuilds the list
    ''' twice.
    ''' </summary>
    Private Sub PlannedRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlannedRadioButton.CheckedChanged
        BuildList()
    End Sub

    Private Sub CompletedRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompletedRadioButton.CheckedChanged
        BuildList()
    End Sub

    Private Sub ArchiveRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArchiveRadioButton.CheckedChanged
        BuildList()
    End Sub

    Private Sub ArchiveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArchiveButton.Click
        If MsgBox("Are you sure", MsgBoxStyle.YesNo, "Remove?") = MsgBoxResult.Yes Then
            For k = 0 To lstFiles.SelectedItems.Count - 1
                Dim s As String = lstFiles.SelectedItems(k)
                If s <> "" Then
                    BBCoreWSHelper.ArchiveFileFromDeviceFolder(s, SelectedDeviceGuid)
                End If
            Next
        End If
        BuildList()
    End Sub

    Private Sub UnArchiveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnArchiveButton.Click
        If MsgBox("Are you sure", MsgBoxStyle.YesNo, "Remove?") = MsgBoxResult.Yes Then
            For k = 0 To lstFiles.SelectedItems.Count - 1
                Dim s As String = lstFiles.SelectedItems(k)
                If s <> "" Then
                    BBCoreWSHelper.UnArchiveFileFromDeviceFolder(s, SelectedDeviceGuid)
                End If
            Next
        End If
        BuildList()
    End Sub
End Class
