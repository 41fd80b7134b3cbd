''' <summary>
''' Converts lap distances and speeds for display in the unit picked by Index, 0 for kilometres and
''' 1 for miles, which also selects the labels in lstUnitsSpeed and lstUnitsDistance.
''' getSpeedAsString appends the speed label to getSpeedValue. That method passes the lap distance
''' through ConvertDistanceToMeter and then getDistance before dividing by Time and scaling by 3600.
''' getSpeed multiplies metres per second by 3.6 and then by km or mile, so 10 gives 36 for Index 0
''' or about 22.37 for Index 1. For other indexes getDistance and ConvertDistanceToMeter return 0
''' and getSpeedValue returns "", while the label lookups throw ArgumentOutOfRangeException.
''' </summary>
Public Class clsSpeedUnits
    Public Index As Integer = 0
    Public lstUnitsSpeed, lstUnitsDistance As New List(Of String)
    Private Const km As Double = 1
    Private Const mile As Double = 0.621371

    Public Sub New()
        lstUnitsSpeed.Add("km/h")
        lstUnitsSpeed.Add("mph")
        lstUnitsDistance.Add("km")
        lstUnitsDistance.Add("miles")
    End Sub

    Public Function getSpeedValue(ByVal intLapDistance As Integer, ByVal Time As Long) As String
        Dim Distance As Double = ConvertDistanceToMeter(intLapDistance)
        Select Case Index
            Case 0, 1
                ' Index 0 with a distance of 1000 and a Time of 60 gives 1000 / 60 * 3600 = 60000;
                ' getDistance turns the metric value back into miles for Index 1.
                ' A result of 0 formats as "" under "#.##". A Time of 0 yields infinity rather
                ' than an exception, because Distance is Double.
                Return (getDistance(Distance) / Time * 3600).ToString("#.##")
            Case Else
                Return ""
        End Select
    End Function
    Public Function getSpeed(ByVal Speed As Double) As Double
        Select Case Index
            Case 0
                Return Speed * 3.6 * km
            Case 1
                Return Speed * 3.6 * mile
            Case Else
                Return ""
        End Select
    End Function
    Public Function getUnitsDistance() As String
        Return lstUnitsDistance(Index)
    End Function
    Public Function getSpeedAsString(ByVal intLapDistance As Integer, ByVal Time As Long) As String
        Return getSpeedValue(intLapDistance, Time) & " " & lstUnitsSpeed(Index)
    End Function
    Public Function getDistance(ByVal Distance As Double) As Double
        Select Case Index
            Case 0
                Return Distance * km
            Case 1
                Return Distance * mile
            Case Else
                Return 0
        End Select
    End Function
    Public Function ConvertDistanceToMeter(ByVal intLapDistance As Integer) As Double
        Select Case Index
            Case 0
                Return intLapDistance / km
            Case 1
                Return intLapDistance / mile
            Case Else
                Return 0
        End Select
    End Function
End Class
