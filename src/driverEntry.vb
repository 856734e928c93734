Friend Class driverEntry
    Public jahr As Integer
    Public Team As Integer 'wird aber nicht benötigt!
    Public rennSerie As Integer
    ''' <summary>
    ''' Punkte is a Double, so fractional point scores are kept.
    ''' </summary>
    Public Punkte As Double
    Public Position As Integer
End Class
