' Parses day/month/year text, with or without a time part, into a Date.
Imports System.Math
Public Class DateHelper
    ''' <summary>
    ''' Expects "day/month/year hour:minute:second" and splits on "/", then on the space, then on
    ''' ":". If the day and month do not form a valid date, it retries with them swapped, so
    ''' month-first text with a day above 12 still parses. When both values are 12 or below, the
    ''' day-first reading wins. Every part is parsed with Convert.ToInt16.
    ''' </summary>
    Public Shared Function ConvertUKDateTimeToLocalDateTime(UKDateTime As String) As Date
        Dim DateTimeSections() As String
        Dim DateSection() As String
        Dim TimeSection() As String
        DateTimeSections = UKDateTime.Split("/")
        DateSection = DateTimeSections(2).Split(" ")
        TimeSection = DateSection(1).Split(":")
        Dim Day As Integer = Convert.ToInt16(DateTimeSections(0))
        Dim Month As Integer = Convert.ToInt16(DateTimeSections(1))
        Dim year As Integer = Convert.ToInt16(DateSection(0))
        Dim hour As Integer = Convert.ToInt16(TimeSection(0))
        Dim minute As Integer = Convert.ToInt16(TimeSection(1))
        Dim second As Integer = Convert.ToInt16(TimeSection(2))
        Dim a
        Try
            a = New DateTime(year, Month, Day, hour, minute, second)
        Catch ex As Exception
            a = New DateTime(year, Day, Month, hour, minute, second)
        End Try
        Return a
    End Function

    ''' <summary>
    ''' Uses the same day-first parse and swap retry, ignores anything after the space following the
    ''' year, and sets the time to midnight.
    ''' </summary>
    Public Shared Function ConvertUKDateToLocalDate(UKDate As String) As Date
        Dim DateTimeSections() As String
        Dim DateSection() As String
        DateTimeSections = UKDate.Split("/")
        DateSection = DateTimeSections(2).Split(" ")
        Dim Day As Integer = Convert.ToInt16(DateTimeSections(0))
        Dim Month As Integer = Convert.ToInt16(DateTimeSections(1))
        Dim year As Integer = Convert.ToInt16(DateSection(0))
        Dim a
        Try
            a = New DateTime(year, Month, Day, 0, 0, 0)
        Catch ex As Exception
            a = New DateTime(year, Day, Month, 0, 0, 0)
        End Try
        Return a
    End Function
End Class
