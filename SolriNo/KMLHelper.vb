' Reads a job file with PWXML and writes its points out as a KML document, in one of two shapes.
' ExportBoundaryAsKML writes all points as the outer ring of a single styled polygon placemark.
' ExportPointJobAsKML writes a folder with one point placemark per point. Both call LoadXMLFile
' and then ReadWholeJob, which fills PWXMLPoints and PWXMLPointCount before any point is read.
' Coordinates are written longitude first, as KML requires, with an altitude of 0. Failing to
' create the output shows a message and returns False; failing during writing closes the file and
' returns False.
Imports System.IO
Imports System.Globalization
Imports Alriria.Libraries.PWXML.Win32

Public Class KMLHelper
    Public Shared Function ExportBoundaryAsKML(xmlfilename As String, newfullfilename As String,
                                               fieldname As String) As Boolean
        Dim output As StreamWriter = Nothing
        Dim MyPWXML As New PWXML

        If MyPWXML.LoadXMLFile(xmlfilename) = True Then
            MyPWXML.ReadWholeJob()

            Try
                ' Passing False for append means an existing file at this path is overwritten.
                output = New StreamWriter(newfullfilename, False)
            Catch ex As Exception
                MsgBox("There was a problem creating the file", MsgBoxStyle.OkCancel, "Problem")
                Return False
            End Try

            Try
                output.WriteLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
                output.WriteLine("<kml xmlns = ""http://www.opengis.net/kml/2.2"">")
                output.WriteLine("<Placemark>")

                ' The field name is written with XML escaping.
                output.WriteLine("<name>" & System.Security.SecurityElement.Escape(fieldname) & "</name>")
                ' The normal and highlight keys resolve to the two styles defined just below,
                ' default0 and hl.
                output.WriteLine("<StyleMap id = ""default"">")
                output.WriteLine("<Pair>")
                output.WriteLine("<key>normal</key>")
                output.WriteLine("<styleUrl>#default0</styleUrl>")
                output.WriteLine("</Pair>")
                output.WriteLine("<Pair>")
                output.WriteLine("<key>highlight</key>")
                output.WriteLine("<styleUrl>#hl</styleUrl>")
                output.WriteLine("</Pair>")
                output.WriteLine("</StyleMap>")
                output.WriteLine("<Style id = ""default0"">")
                output.WriteLine("<LineStyle>")
                ' KML colours are written aabbggrr, so ffff0000 is an opaque blue outline and
                ' 800000aa below is a red fill at about half opacity.
                output.WriteLine("<color>ffff0000</color>")
                output.WriteLine("</LineStyle>")
                output.WriteLine("<PolyStyle>")
                output.WriteLine("<color>800000aa</color>")
                output.WriteLine("</PolyStyle>")
                output.WriteLine("</Style>")

                ' The highlight style repeats default0's line and fill colours and adds only an
                ' icon scale of 1.2.
                output.WriteLine("<Style id = ""hl"">")
                output.WriteLine("<IconStyle>")
                output.WriteLine("<scale>1.2</scale>")
                output.WriteLine("</IconStyle>")
                output.WriteLine("<LineStyle>")
                output.WriteLine("<color>ffff0000</color>")
                output.WriteLine("</LineStyle>")
                output.WriteLine("<PolyStyle>")
                output.WriteLine("<color>800000aa</color>")
                output.WriteLine("</PolyStyle>")
                output.WriteLine("</Style>")

                output.WriteLine("<Polygon>")
                output.WriteLine("<outerBoundaryIs>")
                output.WriteLine("<LinearRing>")
                output.WriteLine("<coordinates>")

                For i = 0 To MyPWXML.PWXMLPointCount - 1
                    ' InvariantCulture keeps the decimal point as ".", so -1.5 stays "-1.5" rather
                    ' than "-1,5", which would break the comma-separated
                    ' longitude,latitude,altitude triple.
                    Dim PointString As String = MyPWXML.PWXMLPoints(i).Longitude.ToString(CultureInfo.InvariantCulture) & "," &
                                                MyPWXML.PWXMLPoints(i).Latitude.ToString(CultureInfo.InvariantCulture) & ",0"
                    output.WriteLine(PointString)
                Next i
                ' Closes every element opened above in reverse order, finishing the document on
                ' one line.
                output.WriteLine("</coordinates></LinearRing></outerBoundaryIs></Polygon></Placemark></kml>")


                output.Flush()
                output.Close()
            Catch ex As Exception
                ' After a write error the partly written file is still flushed and closed, which
                ' releases the handle before False is returned.
                output.Flush()
                output.Close()
                Return False
            End Try
        End If
        Return True
    End Function

    Public Shared Function ExportPointJobAsKML(xmlfilename As String, newfullfilename As String,
                                               fieldname As String) As Boolean
        Dim output As StreamWriter = Nothing
        Dim MyPWXML As New PWXML

        If MyPWXML.LoadXMLFile(xmlfilename) = True Then
            MyPWXML.ReadWholeJob()

            Try
                ' Overwrites any existing file, as the boundary export does.
                output = New StreamWriter(newfullfilename, False)
            Catch ex As Exception
                MsgBox("There was a problem creating the file", MsgBoxStyle.OkCancel, "Problem")
                Return False
            End Try

            Try
                output.WriteLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
                output.WriteLine("<kml xmlns = ""http://www.opengis.net/kml/2.2"">")
                output.WriteLine("<Document>")
                output.WriteLine("<Folder>")
                output.WriteLine("<name>" & System.Security.SecurityElement.Escape(fieldname) & "</name>")
                ' The KML open value 1 marks the folder to be shown expanded.
                output.WriteLine("<open>1</open>")

                ' One Placemark per point, named by the point's Text with XML escaping.
                For i = 0 To MyPWXML.PWXMLPointCount - 1
                    output.WriteLine("<Placemark>")
                    ' Each point's Text is escaped like the field name, so characters such as & or
                    ' < cannot break the markup.
                    output.WriteLine("<name>" & System.Security.SecurityElement.Escape(MyPWXML.PWXMLPoints(i).Text) & "</name>")
                    output.WriteLine("<Point>")
                    ' Unlike the polygon ring, each triple here sits inside its own coordinates
                    ' element, one per Point.
                    Dim PointString As String = "<coordinates>" & MyPWXML.PWXMLPoints(i).Longitude.ToString(CultureInfo.InvariantCulture) & "," &
                                                MyPWXML.PWXMLPoints(i).Latitude.ToString(CultureInfo.InvariantCulture) & ",0" & "</coordinates>"
                    output.WriteLine(PointString)
                    output.WriteLine("</Point></Placemark>")
                Next i


                output.WriteLine("</Folder>")
                output.WriteLine("</Document>")
                output.WriteLine("</kml>")

                output.Flush()
                output.Close()
            Catch ex As Exception
                output.Flush()
                output.Close()
                Return False
            End Try
        End If
        Return True
    End Function

End Class
