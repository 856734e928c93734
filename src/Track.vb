''' <summary>
''' Models one race event: id, country, "d.m.y" date and up to three result sets. Each set is an
''' ordered array of driver ids, with index 0 as winner, plus pole and fastest-lap ids; -1 means
''' unset. createTrack and changeDatum parse the date into day, month and year, and parts that fail
''' to parse keep their previous values. containsDID searches every set. getPositionOf joins 1-based
''' places with "/" and uses "-" when absent: result1 {3,7}, result2 {-1} and NoRS 2 give "2/-" for
''' driver 7. setResult methods keep the caller's array itself.
''' </summary>
Public Class Track
    Dim id As Integer
    Dim country As String
    Dim datum As String
    Dim result1() As Integer = {-1}
    Dim result2() As Integer = {-1}
    Dim result3() As Integer = {-1}
    Dim pole1 As Integer = -1
    Dim fastest1 As Integer = -1
    Dim pole2 As Integer = -1
    Dim fastest2 As Integer = -1
    Dim pole3 As Integer = -1
    Dim fastest3 As Integer = -1
    Dim day As Integer = -1
    Dim month As Integer = -1
    Dim year As Integer = -1

    Public Function containsDID(ByVal id As Integer) As Boolean
        Dim retOUT As Boolean = False
        For i = 0 To result1.Length - 1 'results RS1
            If result1(i) = id Then
                retOUT = True
            End If
        Next
        For i = 0 To result2.Length - 1 'results RS2
            If result2(i) = id Then
                retOUT = True
            End If
        Next
        For i = 0 To result3.Length - 1 'results RS3
            If result3(i) = id Then
                retOUT = True
            End If
        Next
        If pole1 = id Then retOUT = True
        If pole2 = id Then retOUT = True
        If pole3 = id Then retOUT = True
        If fastest1 = id Then retOUT = True
        If fastest2 = id Then retOUT = True
        If fastest3 = id Then retOUT = True
        Return retOUT
    End Function

    Public Sub createTrack(ByVal d As String, ByVal c As String, ByVal i As Integer)
        id = i
        country = c
        datum = d
        parseDatum()
    End Sub

    Private Sub parseDatum()
        Try
            Dim dsplit() As String = datum.Split(".")

            day = Integer.Parse(dsplit(0))
            month = Integer.Parse(dsplit(1))
            year = Integer.Parse(dsplit(2))

        Catch ex As Exception

        End Try
    End Sub

    Public Function getPositionOf(ByVal did As Integer, ByVal NoRS As Integer) As String
        Dim result As String = "-"
        For i = 0 To result1.Length - 1 'results RS1
            If result1(i) = did Then
                result = i + 1
            End If
        Next
        If NoRS > 1 Then
            result = result & "/"
            Dim result2 As String = "-"
            For i = 0 To Me.result2.Length - 1 'results RS2
                If Me.result2(i) = did Then
                    result2 = i + 1
                End If
            Next
            result = result & result2
        End If
        If NoRS = 3 Then
            result = result & "/"
            Dim result3 As String = "-"
            For i = 0 To Me.result3.Length - 1 'results RS3
                If Me.result3(i) = did Then
                    result3 = i + 1
                End If
            Next
            result = result & result3
        End If
        Return result
    End Function

    Public Function getDay() As Integer
        Return day
    End Function

    Public Function getMonth() As Integer
        Return month
    End Function

    Public Function getYear() As Integer
        Return year
    End Function

    Public Sub changeCountry(ByVal newCountry As String)
        country = newCountry
    End Sub

    Public Sub changeID(ByVal newID As Integer)
        id = newID
    End Sub

    Public Sub changeDatum(ByVal newDatum As String)
        datum = newDatum
        parseDatum()
    End Sub

    Public Function getID() As Integer
        Return id
    End Function

    Public Function getCountry() As String
        Return country
    End Function

    Public Function getDate() As String
        Return datum
    End Function

    Public Function getResult1() As Integer()
        Return result1
    End Function

    Public Function getPole1() As Integer
        Return pole1
    End Function

    Public Function getFastest1() As Integer
        Return fastest1
    End Function

    Public Function getResult2() As Integer()
        Return result2
    End Function

    Public Function getPole2() As Integer
        Return pole2
    End Function

    Public Function getFastest2() As Integer
        Return fastest2
    End Function

    Public Function getResult3() As Integer()
        Return result3
    End Function

    Public Function getPole3() As Integer
        Return pole3
    End Function

    Public Function getFastest3() As Integer
        Return fastest3
    End Function

    Public Sub setResult(ByVal posit() As Integer, ByVal p As Integer, ByVal f As Integer)
        ReDim Preserve result1(posit.Length - 1)
        result1 = posit
        pole1 = p
        fastest1 = f
    End Sub

    Public Sub setResult2(ByVal posit() As Integer, ByVal p As Integer, ByVal f As Integer)
        ReDim Preserve result2(posit.Length - 1)
        result2 = posit
        pole2 = p
        fastest2 = f
    End Sub

    Public Sub setResult3(ByVal posit() As Integer, ByVal p As Integer, ByVal f As Integer)
        ReDim Preserve result3(posit.Length - 1)
        result3 = posit
        pole3 = p
        fastest3 = f
    End Sub
End Class
