' Keeps application-wide settings: program name, calendar flag, colours and opacity. The three
' path methods share the dir field: whichever runs first fills it with the executable's folder,
' and all later calls reuse it before appending a data subfolder. The remaining methods build the
' version text and close groups of forms.
Imports System.IO

Public Class Tools
    Public programName As String = "Racing DB"
    Public showCalendar As Boolean = True
    Dim opacity As Double = 1.0
    Public activeColor As Color = Color.Purple
    Public champColor As Color = Color.DarkGoldenrod
    Dim dir As String = ""

    ''' <summary>
    ''' Each path ends in a backslash, so callers can append a file name directly.
    ''' </summary>
    Public Function pfad() As String
        If dir = "" Then
            dir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        End If
        Return dir & "\data\"
    End Function

    Public Function getUpdatePfad() As String
        If dir = "" Then
            dir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        End If
        Return dir & "\data\updates\"
    End Function

    Public Function getImagePfad() As String
        If dir = "" Then
            dir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        End If
        Return dir & "\data\images\"
    End Function

    Public Function version() As String
        Dim retOUT As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        If (My.Application.Info.Version.Build = 0 And My.Application.Info.Version.Revision = 0) Then
        Else
            retOUT = retOUT & "." & My.Application.Info.Version.Build
            If Not (My.Application.Info.Version.Revision = 0) Then
                retOUT = retOUT & "." & My.Application.Info.Version.Revision
            End If
        End If

        Return retOUT
    End Function

    ''' <summary>
    ''' Closes the editing forms, and closeAllFrames runs it last after the viewing forms.
    ''' </summary>
    Public Sub close_InFrames()
        Frame_EditAllDrivers.Close()
        Frame_EditAllTeams.Close()
        Frame_EditAllTracks.Close()
        Frame_EditLaenderliste.Close()
        Frame_EditSaison.Close()
        Frame_EditNewSaison.Close()
        Frame_EditKorrektPoints.Close()
        Frame_EditRemovePoints.Close()
        Frame_EditAllRaces.Close()
        Frame_EditRaceResult.Close()
        Frame_Edit_RS.Close()
        Frame_Edit_Export.Close()
        Frame_EditSkins.Close()
        Frame_EditSkinsToRS.Close()
        Frame_Update.Close()
    End Sub

    Public Sub closeAllFrames()
        Frame_AllChampions.Close()
        Frame_Champions.Close()
        Frame_Fahrerdetails.Close()
        Frame_Results.Close()
        Frame_SaisonPoints.Close()
        Frame_Saisonwertung.Close()
        Frame_Streckendetails.Close()
        Frame_Teamdetails.Close()
        Frame_EditOptions.Close()
        Frame_Strecken.Close()
        Frame_AllDrivers.Close()
        Frame_AllTeams.Close()
        Frame_Laenderwertung.Close()
        close_InFrames()
    End Sub

    ''' <summary>
    ''' With no declared return type, this returns the Double boxed as Object.
    ''' </summary>
    Public Function getOpacity()
        Return opacity
    End Function

    Public Sub setOpacity(ByVal op As Double)
        opacity = op
    End Sub
End Class
