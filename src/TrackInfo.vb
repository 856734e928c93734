''' <summary>
''' Holds a track's id, name and length as set together by setTrack; until then name is empty and
''' length zero.
''' </summary>
Public Class TrackInfo
    Dim id As Integer
    Dim name As String = ""
    Dim length As Double = 0

    Public Sub setTrack(ByVal i As Integer, ByVal n As String, ByVal l As Double)
        id = i
        name = n
        length = l
    End Sub

    Public Function getName() As String
        Return name
    End Function

    Public Function getID() As Integer
        Return id
    End Function

    Public Function getLength() As Double
        Return length
    End Function
End Class
