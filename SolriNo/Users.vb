Imports System.IO

''' <summary>
''' The users who have signed in on this computer, kept in users.txt in the data folder: three
''' lines per user, the sign-in name, the password (base64, as settings.txt keeps it) and the
''' friendly name.
''' </summary>
Public Class Users
    Public Shared UserList As New List(Of User)

    Private Shared ReadOnly Property UsersFilename As String
        Get
            Return FileHelper.DataFolder & "users.txt"
        End Get
    End Property

    ''' <summary>
    ''' Replaces UserList with the users in the file. With no file, or a file that cannot be read,
    ''' the list is left empty and False is returned.
    ''' </summary>
    Public Shared Function Read() As Boolean
        UserList.Clear()
        If Not File.Exists(UsersFilename) Then Return False
        Try
            Using sr As New StreamReader(UsersFilename)
                While Not sr.EndOfStream
                    Dim username As String = sr.ReadLine()
                    If String.IsNullOrEmpty(username) Then Continue While
                    Dim password As String = Settings.base64Decode(If(sr.ReadLine(), ""))
                    Dim name As String = If(sr.ReadLine(), "")
                    UserList.Add(New User With {.Username = username, .Password = password, .Name = name})
                End While
            End Using
        Catch ex As Exception
            UserList.Clear()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes UserList over the file. Returns False if it cannot be written.
    ''' </summary>
    Public Shared Function Write() As Boolean
        Try
            Using sw As New StreamWriter(UsersFilename, False)
                For Each user In UserList
                    sw.WriteLine(user.Username)
                    sw.WriteLine(Settings.base64Encode(If(user.Password, "")))
                    sw.WriteLine(If(user.Name, ""))
                Next
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The position of the user in UserList, matching the sign-in name in any case, or -1.
    ''' </summary>
    Public Shared Function FindUserIndexByUserName(username As String) As Short
        For i As Short = 0 To CShort(UserList.Count - 1)
            If String.Equals(UserList(i).Username, username, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Class
