Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' An ISO 11783-10 task data set in memory, written out as TASKDATA.XML.
    ''' </summary>
    Public Class ISODefsXML
        Public ISO11783_TaskData As New ISO11783_TaskData

        ''' <summary>
        ''' Writes the data set as an ISO 11783-10 XML file (UTF-8, no namespace declarations).
        ''' Returns False when the file cannot be written.
        ''' </summary>
        Public Function WriteDefsToFile(ByVal filename As String) As Boolean
            Dim serializer As New XmlSerializer(GetType(ISO11783_TaskData))
            Dim emptyNamespaces As New XmlSerializerNamespaces()
            emptyNamespaces.Add("", "")
            Dim settings As New XmlWriterSettings With {.Indent = True, .Encoding = New Text.UTF8Encoding(False)}
            Try
                Using writer As XmlWriter = XmlWriter.Create(filename, settings)
                    serializer.Serialize(writer, ISO11783_TaskData, emptyNamespaces)
                End Using
            Catch ex As IOException
                Return False
            Catch ex As UnauthorizedAccessException
                Return False
            End Try
            Return True
        End Function
    End Class
End Namespace
