''' <summary>
''' Converts every XML file in a chosen source folder into a text boundary file of the same base
''' name in a chosen output folder, advancing a progress bar by one per file. The folder pickers add
''' a trailing backslash, which the conversion needs because it joins folder and file name by plain
''' concatenation. Any exception stops the batch with a message and leaves the form open; success
''' shows a message and closes the form.
''' </summary>
Public Class frmConvertUSBToAirMarine

    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmConvertUSBToAirMarine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        ' Does the actual conversion

        Dim xmlfiles As String()
        ' The folders are only checked for being blank; a folder that does not exist raises an
        ' exception, which the Catch below reports.
        If Me.txtSourceFolder.Text = "" Then
            MsgBox("Please select a source folder first", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        If Me.txtOutputFolder.Text = "" Then
            MsgBox("Please select a output folder first", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If

        Try
            ' Get all the xml files
            xmlfiles = IO.Directory.GetFiles(Me.txtSourceFolder.Text, "*.xml")
            ' If there are no XML files, the loop is skipped and the completion message still
            ' appears.
            If xmlfiles.Count > 0 Then
                Me.ProgressBar1.Minimum = 0
                Me.ProgressBar1.Maximum = xmlfiles.Count
                Me.ProgressBar1.Value = 0

                ' Loop through each of the xml files and convert
                For flNo = 0 To xmlfiles.Count - 1
                    Dim txtfilename As String
                    ' For example, "C:\in\North.xml" becomes "North.txt".
                    txtfilename = IO.Path.GetFileNameWithoutExtension(xmlfiles(flNo)) + ".txt"

                    Call ConvertXMLToTxtBoundary(xmlfiles(flNo), Me.txtOutputFolder.Text, txtfilename)
                    Me.ProgressBar1.Value += 1
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End Try

        MsgBox("Conversion is complete", MsgBoxStyle.OkOnly, "Complete")
        Me.Close()


    End Sub

    Private Sub ConvertXMLToTxtBoundary(ByVal xmlfilename As String, ByVal outputfolder As String, ByVal txtfilename As String)
        Dim pwxml As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim sw As IO.StreamWriter

        ' If the XML fails to load, nothing is written and no error is raised, so that file is
        ' skipped without notice.
        If pwxml.LoadXMLFile(xmlfilename) Then
            Try
                ' This needs outputfolder to end with a separator, e.g. "C:\out\" & "North.txt";
                ' an existing file of that name is overwritten.
                sw = New IO.StreamWriter(outputfolder & txtfilename)
            Catch ex As Exception
                ' May be write protected
                Throw
            End Try

            Try
                pwxml.ReadBoundaryJob()

                ' Output lines are: farm and field names (each followed by a comma), the file
                ' name, the area rounded to 3 decimals, min X, min Y, max X, max Y, the point
                ' count, and then longitude and latitude on alternate lines for each point.
                sw.WriteLine(pwxml.PWXMLHeader.FarmName & ",")
                sw.WriteLine(pwxml.PWXMLHeader.FieldName & ",")
                sw.WriteLine(txtfilename)
                sw.WriteLine(Math.Round(pwxml.CalcAreaOfPolygon(), 3).ToString)
                sw.WriteLine(pwxml.PWXMLHeader.MinX.ToString)
                sw.WriteLine(pwxml.PWXMLHeader.MinY.ToString)
                sw.WriteLine(pwxml.PWXMLHeader.MaxX.ToString)
                sw.WriteLine(pwxml.PWXMLHeader.MaxY.ToString)
                sw.WriteLine(pwxml.PWXMLPointCount.ToString)
                For p = 0 To pwxml.PWXMLPointCount - 1
                    sw.WriteLine(pwxml.PWXMLPoints(p).Longitude.ToString)
                    sw.WriteLine(pwxml.PWXMLPoints(p).Latitude.ToString)
                Next
                sw.Flush()
            Finally
                ' Closing here releases the file even when reading fails, before the exception
                ' reaches the caller.
                sw.Close()
            End Try
        End If
    End Sub


    Private Sub btnSelectSourceFolder_Click(sender As Object, e As EventArgs) Handles btnSelectSourceFolder.Click
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The trailing backslash is needed because paths are later built by concatenation.
            Me.txtSourceFolder.Text = Me.FolderBrowserDialog1.SelectedPath & "\"
        End If

    End Sub

    Private Sub btnSelectFolder_Click(sender As Object, e As EventArgs) Handles btnSelectOutputFolder.Click
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtOutputFolder.Text = Me.FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub
End Class
