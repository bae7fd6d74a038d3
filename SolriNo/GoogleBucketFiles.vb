' Lists the upgrade files held in a storage bucket and downloads a chosen one into the program
' folder. GetListOfUpgradeFiles fetches the bucket's XML listing and turns each Contents element
' into a GoogleBucketFile. It keeps only entries whose key contains "CoreV5/Upgrade" and whose
' size is above zero. DownloadFile takes a name under that prefix and saves the file beneath
' FileHelper.ProgramFolder, but only after checking that the resolved path stays inside that
' folder.
Imports System.IO
Imports System.Web.Services.Description
Imports System.Xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Holds one listing entry. Every value is kept as the listing's text except Size, which is parsed
''' to a Long.
''' </summary>
Public Class GoogleBucketFile
    Public Key As String
    Public Generation As String
    Public MetaGeneration As String
    Public LastModified As String
    Public ETag As String
    Public Size As Long

End Class

Public Class GoogleStorageHelper


    Private Shared url As String = "https://storage.googleapis.com/blackbox-upgrade/"
    Private Shared localPath As String = "C:\Users\jsmith\Desktop\Support Files\testdownload\"

    Public Shared Function GetListOfUpgradeFiles() As List(Of GoogleBucketFile)
        Dim lst As New List(Of GoogleBucketFile)

        Dim wc As System.Net.WebClient = New System.Net.WebClient()
        Dim response As String = wc.DownloadString(url)

        Dim xdoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        xdoc.LoadXml(response)

        ' The listing's root must be named ListBucketResult. Each Contents child is one object,
        ' and its child elements are matched by local name.
        For Each node As XmlNode In xdoc.ChildNodes()
            If node.LocalName.Equals("ListBucketResult") = True Then
                For Each contentNode As XmlNode In node.ChildNodes()
                    If contentNode.LocalName.Equals("Contents") = True Then
                        Dim gbf As New GoogleBucketFile
                        For Each fileNodeInfo As XmlNode In contentNode
                            If fileNodeInfo.LocalName.Equals("Key") = True Then gbf.Key = fileNodeInfo.InnerText
                            If fileNodeInfo.LocalName.Equals("Generation") = True Then gbf.Generation = fileNodeInfo.InnerText
                            If fileNodeInfo.LocalName.Equals("MetaGeneration") = True Then gbf.MetaGeneration = fileNodeInfo.InnerText
                            If fileNodeInfo.LocalName.Equals("LastModified") = True Then gbf.LastModified = fileNodeInfo.InnerText
                            If fileNodeInfo.LocalName.Equals("ETag") = True Then gbf.ETag = fileNodeInfo.InnerText
                            If fileNodeInfo.LocalName.Equals("Size") = True Then gbf.Size = Convert.ToInt64(fileNodeInfo.InnerText)
                        Next

                        ' Zero-byte entries and keys outside the upgrade prefix are dropped.
                        If gbf.Key.Contains("CoreV5/Upgrade") = True And gbf.Size > 0 Then
                            lst.Add(gbf)
                        End If
                    End If
                Next
            End If
        Next
        Return lst
    End Function

    Public Shared Sub DownloadFile(filename As String)
        Dim wc As System.Net.WebClient = New System.Net.WebClient()

        Dim destination As String = FileHelper.ProgramFolder & filename
        ' With no ProgramFolder set, the working directory is the root, matching how a relative
        ' destination resolves.
        Dim root As String = If(String.IsNullOrEmpty(FileHelper.ProgramFolder), Directory.GetCurrentDirectory(), Path.GetFullPath(FileHelper.ProgramFolder))
        ' The trailing separator stops a sibling folder from passing the check. For example, root
        ' "C:\App\" does not prefix "C:\AppOld\x.exe", but "C:\App" would.
        If Not root.EndsWith(Path.DirectorySeparatorChar.ToString()) Then root &= Path.DirectorySeparatorChar
        Dim fullDestination As String = Path.GetFullPath(destination)
        ' A name such as "..\x.exe" resolves above the root and is rejected before anything is
        ' downloaded.
        If Not fullDestination.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("The file name resolves outside the program folder.", NameOf(filename))
        End If

        Dim uxTime As String = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds().ToString()
        ' The millisecond timestamp makes each request URL distinct.
        wc.DownloadFile(url & "CoreV5/Upgrade/" & filename & "?rand=" & uxTime, destination)

    End Sub
End Class
