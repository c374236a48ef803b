''' <summary>
''' One extra sensor seen on the receiver: kind letter, transmitter, channel, its last value,
''' signal and time, the name shown and the key that sorts the rows and names the slot choices.
''' </summary>
Public Class Sensor
    Public Property SensorArt As String
    Public Property SensorTransID As String
    Public Property SensorKanal As String
    Public Property SensorName As String
    Public Property SensorRF As String
    Public Property SensorTime As String
    Public Property SensorWert As String
    Public Property SensorSort As String
End Class
