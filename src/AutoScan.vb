Public Class AutoScan
    Public ChannelValue(14) As Integer
    Public channelToTest As Integer
End Class
