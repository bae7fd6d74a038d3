''' <summary>
''' Rebuilds job XML files found under a chosen root folder's BlackBoxCore\LocalStorage and writes
''' them to its Output folder, with customer, farm and field IDs reset to "-1". The folder button
''' creates Output and ProcessedGUIDs, and Start must come after it because Start first checks that
''' Output exists. For each soil-sample job whose original field ID has a matching .bnd file, a
''' second Boundary job is built from that file's points, and the .bnd is copied into
''' ProcessedGUIDs. A last pass deletes Boundary outputs whose first two dash-separated name parts
''' repeat. A separate button re-saves a fixed desktop sample folder's jobs, taking the farm name
''' from the vehicle name.
''' </summary>
Public Class frmRestoreData
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lblRoot.Text = FolderBrowserDialog1.SelectedPath
            ' The trailing backslash matters because Start appends file names directly to this
            ' path.
            lblOutput.Text = FolderBrowserDialog1.SelectedPath + "\Output\"
            FileHelper.CreateFolder(FolderBrowserDialog1.SelectedPath + "\Output\")
            FileHelper.CreateFolder(FolderBrowserDialog1.SelectedPath + "\ProcessedGUIDs\")

        End If

    End Sub

    Private Sub btnStart_Click(sender As System.Object, e As System.EventArgs) Handles btnStart.Click
        'we have two paths to worry about
        'path of input folders - lblRoot
        'path of output folder - lblOutput
        'lblRoot will store the processed guids ids as well - lblRoot\ProcessedGUIDs


        Dim localstoragefolder As String = lblOutput.Text
        ' Output only exists after a root folder has been picked, so this check stands in for that
        ' choice.
        If Not IO.Directory.Exists(localstoragefolder) Then
            MessageBox.Show("Choose a root folder first.")
            Return
        End If
        ' Both folders are emptied so each run starts fresh, and boundaries from an earlier run
        ' can't survive into the duplicate pass.
        FileHelper.DeleteAllFilesFromDirectory(localstoragefolder)
        FileHelper.DeleteAllFilesFromDirectory(lblRoot.Text + "\ProcessedGUIDs\")
        Dim inputfolder As String = lblRoot.Text + "\BlackBoxCore\LocalStorage\"

        Dim xmlfiles() As String
        xmlfiles = IO.Directory.GetFiles(inputfolder, "*.xml")



        ProgressBar1.Minimum = 0
        ' Progress only advances for files that load, so the bar may stop short of Maximum.
        ProgressBar1.Maximum = xmlfiles.Count
        Dim progress As Integer = 0
        ' DoEvents below lets the form process clicks while the loop runs, so both buttons are
        ' disabled to block a second start or closing mid-run.
        btnStart.Enabled = False
        btnCancel.Enabled = False

        For i = 0 To xmlfiles.Count - 1


            Dim thispwxml As New Alriria.Libraries.PWXML.Win32.PWXML

            If thispwxml.LoadXMLFile(xmlfiles(i)) Then
                'load it up

                thispwxml.ReadWholeJob()
                ' The field ID is kept before it is overwritten, because it names the .bnd file
                ' looked up below.
                Dim fieldid As String = thispwxml.PWXMLHeader.FieldId
                thispwxml.PWXMLHeader.CustomerId = "-1"
                thispwxml.PWXMLHeader.FarmId = "-1"
                thispwxml.PWXMLHeader.FieldId = "-1"
                If thispwxml.PWXMLHeader.StartOfJob = "" Then thispwxml.PWXMLHeader.StartOfJob = thispwxml.ConvertNowToISODateandTime
                If thispwxml.PWXMLHeader.EndOfJob = "" Then thispwxml.PWXMLHeader.EndOfJob = thispwxml.ConvertNowToISODateandTime
                ' Written under the input's own file name, so each input has one output of the
                ' same name.
                thispwxml.WriteXMLDataToDisk(localstoragefolder + IO.Path.GetFileName(xmlfiles(i)), "Core", True, "WT3")
                ' Only IDs of exactly 36 characters, the length of a hyphenated GUID string, are
                ' tried as boundary file names.
                If thispwxml.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES And fieldid.Length = 36 Then
                    If IO.File.Exists(inputfolder + fieldid + ".bnd") Then
                        ' The same object is passed on and its header and points get replaced,
                        ' which is why the job is written to disk first.
                        ConvertPointJobToBoundary(inputfolder + fieldid + ".bnd", thispwxml, localstoragefolder, lblRoot.Text + "\ProcessedGUIDs\" + fieldid + ".bnd")
                    End If
                End If

                Application.DoEvents()
                ProgressBar1.Value = progress
                progress = progress + 1
            End If

        Next
        btnStart.Enabled = True
        btnCancel.Enabled = True

        'now do removal of duplicate boundaries
        Dim acre8boundaries() As String
        acre8boundaries = IO.Directory.GetFiles(localstoragefolder, "*.xml")
        Dim existingarray As New List(Of String)

        For i = 0 To acre8boundaries.Count - 1

            ' Example: a name "A-B-Boundary-x.xml" splits into A, B, Boundary, x.xml, giving the
            ' key "A-B".
            Dim anarray() As String = IO.Path.GetFileName(acre8boundaries(i)).Split("-"c)
            If anarray(2) = "Boundary" Then
                Dim fieldidrawstring As String = anarray(0) + "-" + anarray(1)

                Dim ispresent As Boolean = False
                ' The first file seen for a key is kept and later ones are deleted, so which copy
                ' survives follows the order GetFiles returns.
                For j = 0 To existingarray.Count - 1
                    If existingarray(j) = fieldidrawstring Then
                        'already present
                        FileHelper.DeleteFile(acre8boundaries(i))
                        ispresent = True
                    End If
                Next

                If ispresent = False Then
                    'add the new value
                    existingarray.Add(fieldidrawstring)
                End If


            End If

        Next

        MessageBox.Show("Finished")

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False if the .bnd file can't be opened or parsed, and in that case nothing is copied
    ''' or written.
    ''' </summary>
    Private Function ConvertPointJobToBoundary(ByVal guidfile As String, ByVal thispwxml As Alriria.Libraries.PWXML.Win32.PWXML, ByVal outputfolder As String, ByVal newguidfileonsucess As String) As Boolean

        thispwxml.PWXMLHeader.CustomerId = "-1"
        thispwxml.PWXMLHeader.FarmId = "-1"
        thispwxml.PWXMLHeader.FieldId = "-1"
        thispwxml.PWXMLHeader.OptypeId = CLng("0")
        thispwxml.PWXMLHeader.OpTypeName = "Boundary"
        ' The points are cleared to a single empty slot with a count of zero, so AddPointToJob
        ' adds only the boundary points.
        ReDim thispwxml.PWXMLPoints(0)
        thispwxml.PWXMLPointCount = 0

        If thispwxml.PWXMLHeader.StartOfJob = "" Then thispwxml.PWXMLHeader.StartOfJob = thispwxml.ConvertNowToISODateandTime
        If thispwxml.PWXMLHeader.EndOfJob = "" Then thispwxml.PWXMLHeader.EndOfJob = thispwxml.ConvertNowToISODateandTime
        Dim fsIn As System.IO.StreamReader = Nothing
        Try
            fsIn = New System.IO.StreamReader(guidfile)
        Catch ex As Exception

            Return False
        End Try
        Dim output() As String
        Try
            'the guid file is as follows
            'lat,lon;
            output = fsIn.ReadToEnd.Split(";"c)
            For i = 0 To output.Count - 1
                If Not output(i) = "" Then
                    Dim oneline() As String = output(i).Split(","c)
                    Dim lat As Double = ConvertStringToDouble(oneline(0))
                    Dim lon As Double = ConvertStringToDouble(oneline(1))
                    thispwxml.AddPointToJob(lat, lon, 0, 0, 0, 0, 0, 0, "")
                End If
            Next
        Catch ex As Exception
            fsIn.Close()

            Return False
        End Try
        fsIn.Close()


        ' The copy into ProcessedGUIDs only happens after every point was read without error.
        FileHelper.CopyFile(guidfile, newguidfileonsucess)
        Dim fileonly As String = thispwxml.CreateXMLFileNameOnly
        thispwxml.WriteXMLDataToDisk(outputfolder + fileonly, "Core", True, "WT3")
        Return True


    End Function

    ''' <summary>
    ''' An empty field gives 0, and the invariant culture keeps '.' as the decimal mark whatever the
    ''' machine's locale.
    ''' </summary>
    Private Shared Function ConvertStringToDouble(ByVal val As String) As Double
        If val = "" Then
            Return 0
        End If
        Return Convert.ToDouble(val, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        'get an array of files
        Dim allfiles() As String
        If Not IO.Directory.Exists("C:\Users\operator\Desktop\sampledata\") Then
            MessageBox.Show("C:\Users\operator\Desktop\sampledata\ was not found.")
            Return
        End If
        allfiles = IO.Directory.GetFiles("C:\Users\operator\Desktop\sampledata\", "*.xml")

        Dim outputfolder As String = "C:\Users\operator\Desktop\sampledata\output\"
        FileHelper.CreateFolder(outputfolder)
        For i = 0 To allfiles.Count - 1

            Dim thispwxml As New Alriria.Libraries.PWXML.Win32.PWXML
            Dim filename As String

            If thispwxml.LoadXMLFile(allfiles(i)) Then

                thispwxml.ReadWholeJob()
                thispwxml.PWXMLHeader.FarmName = thispwxml.PWXMLHeader.VehicleName
                filename = thispwxml.CreateXMLFileNameOnly
                ' Example: for the file at index 3, "name.xml" becomes "name-3.xml", so jobs with
                ' the same generated name don't collide.
                filename = filename.Replace(".xml", "-" + i.ToString + ".xml")
                If IO.File.Exists(outputfolder + filename) Then
                    ' This only warns, and the write below still replaces the existing file.
                    MsgBox("Overwrite")
                End If
                thispwxml.WriteXMLDataToDisk(outputfolder + filename, "Core", True, "WT3")

            Else
                ' Shows the path of a file that failed to load, then moves on to the next one.
                MsgBox(allfiles(i))
            End If

        Next

        MsgBox("Finished")

    End Sub

    Private Sub frmRestoreData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.dialog.UpdateSizeAndPosition()
    End Sub
End Class
