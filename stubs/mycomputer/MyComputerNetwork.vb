' Stand-in for one member of the Visual Basic runtime, not part of Racing DB's own code.
' Under Mono, My.Computer.Network.DownloadFile(..., showUI:=True, ...) throws a
' NullReferenceException in its progress dialog, so every download of the update window fails.
' This Network downloads with System.Net.WebClient instead, honouring the timeout (milliseconds)
' and overwrite arguments, and shows no progress dialog. Frame_Update's calls stay as they are.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly webClientNetwork As New WebClientNetwork

        Public Shadows ReadOnly Property Network() As WebClientNetwork
            Get
                Return webClientNetwork
            End Get
        End Property
    End Class

    Friend Class WebClientNetwork
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Shadows Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, _
                                        ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, _
                                        ByVal overwrite As Boolean)
            If Not overwrite AndAlso System.IO.File.Exists(destinationFileName) Then
                Throw New System.IO.IOException("Die Datei existiert bereits: " & destinationFileName)
            End If
            Using client As New TimeoutWebClient(connectionTimeout)
                client.DownloadFile(address, destinationFileName)
            End Using
        End Sub

        Private Class TimeoutWebClient
            Inherits System.Net.WebClient

            Private ReadOnly timeout As Integer

            Public Sub New(ByVal timeout As Integer)
                Me.timeout = timeout
            End Sub

            Protected Overrides Function GetWebRequest(ByVal address As Uri) As System.Net.WebRequest
                Dim request As System.Net.WebRequest = MyBase.GetWebRequest(address)
                request.Timeout = timeout
                Return request
            End Function
        End Class
    End Class
End Namespace
