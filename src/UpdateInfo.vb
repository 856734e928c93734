''' <summary>
''' Describes one update by name, date and file name, each set separately. addedToUpdateList starts
''' False, and setAddedToUpdateList can only turn it True, so once an entry is marked it stays
''' marked.
''' </summary>
Public Class UpdateInfo
    Dim name As String = ""
    Dim datum As String = ""
    Dim file As String = ""
    Dim addedToUpdateList As Boolean = False

    Public Function isAddedToUpdateList() As Boolean
        Return addedToUpdateList
    End Function

    Public Sub setAddedToUpdateList()
        addedToUpdateList = True
    End Sub

    Public Function getName() As String
        Return name
    End Function

    Public Function getDate() As String
        Return datum
    End Function

    Public Function getFileName() As String
        Return file
    End Function

    Public Sub setName(ByVal newName As String)
        name = newName
    End Sub

    Public Sub setDate(ByVal newDate As String)
        datum = newDate
    End Sub

    Public Sub setFile(ByVal newFile As String)
        file = newFile
    End Sub

End Class
