''' <summary>
''' Holds one calendar race's id, country, series and date split into day, month and year. addDatum
''' parses "d.m.y" text, and bad input is swallowed, so fields before the failing part keep their
''' new values. getDatum rebuilds the text, padding day and month: 5, 3, 2021 gives "05.03.2021".
''' </summary>
Friend Class CalendarEntry

    Public raceID As Integer
    Public country As String
    Public Day As Integer
    Public Month As Integer
    Public Year As Integer
    Public raceSerie As Integer

    Public Sub addDatum(ByVal datum As String)
        Try
            Dim dsplit() As String = datum.Split(".")

            Day = CInt(dsplit(0))
            Month = CInt(dsplit(1))
            Year = CInt(dsplit(2))

        Catch ex As Exception

        End Try
    End Sub

    Public Function getDatum() As String
        Dim retOut As String = ""

        If Day < 10 Then
            retOut = "0" & Day & "."
        Else
            retOut = Day & "."
        End If

        If Month < 10 Then
            retOut = retOut & "0" & Month & "."
        Else
            retOut = retOut & Month & "."
        End If

        retOut = retOut & Year

        Return retOut
    End Function

End Class
