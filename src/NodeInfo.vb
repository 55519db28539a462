''' <summary>
''' What a tree node of Network_Data stands for: its Tag. Type is 0 master, 1 slave, 2 zone, 3 terminal.
''' </summary>
Public Class NodeInfo
    Public Address As Integer
    Public ShortAddress As String
    Public Name As String
    Public Type As Integer
    Public MasterAddress As Integer
    Public IdronicZonename As String
    Public HasAccessPoint As Boolean
    Public TimeAccessPoint As Integer
    Public Offline As Boolean
    Public HasTerminal As Boolean
End Class
