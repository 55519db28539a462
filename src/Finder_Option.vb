''' <summary>
''' Lets the user pick which channels to scan and for how long, and writes the result into the
''' shared AvailableChannel array and the TimeToScan value before closing. List item 0 works as a
''' select-all entry that the other items follow. Button1 turns the checked positions into channel
''' numbers by adding 10 and leaves item 0 out. Button2 closes the form without changing either
''' shared value.
''' </summary>
Public Class Finder_Option

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub ChannelList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelList.SelectedIndexChanged
        ' Selecting item 0 copies its checked state to every other item. Selecting any other item
        ' clears item 0, so item 0 stays checked only while it was the last item chosen.
        If ChannelList.SelectedIndex = 0 Then
            For index As Integer = 1 To (ChannelList.Items.Count - 1)
                ChannelList.SetItemChecked(index, ChannelList.GetItemChecked(0))
            Next
        Else
            ChannelList.SetItemChecked(0, False)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim index As Integer
        Dim startd As Integer
        Dim endd As Integer
        Dim index2 As Integer

        If ChannelList.CheckedIndices.Count = 0 Then
            MsgBox("No channel selected, please select some channel for scan network", MsgBoxStyle.Information, "Error")
            Exit Sub
        End If

        ' When item 0 is checked it is the first entry in CheckedIndices, so the array is one slot
        ' shorter and copying starts at offset 1. For example, checked {0,2,5} gives array size 2
        ' and channels 12 and 15.
        If ChannelList.GetItemChecked(0) Then
            ReDim AvailableChannel(ChannelList.CheckedIndices.Count - 2)
            startd = 1
            endd = ChannelList.CheckedIndices.Count - 2
        Else
            ReDim AvailableChannel(ChannelList.CheckedIndices.Count - 1)
            startd = 0
            endd = ChannelList.CheckedIndices.Count - 1
        End If

        For index = 0 To endd
            index2 = ChannelList.CheckedIndices.Item(index + startd) + 10
            If index2 > 10 Then
                AvailableChannel(index) = index2
            End If
        Next
        ' Duration positions 0 to 6 map to TimeToScan values 8 to 14. Any other index leaves
        ' TimeToScan unchanged.
        Select Case DurationList.SelectedIndex
            Case 0
                TimeToScan = 8
            Case 1
                TimeToScan = 9
            Case 2
                TimeToScan = 10
            Case 3
                TimeToScan = 11
            Case 4
                TimeToScan = 12
            Case 5
                TimeToScan = 13
            Case 6
                TimeToScan = 14
        End Select
        Me.Close()
    End Sub

    Private Sub Finder_Option_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Preselects the first duration, so Button1 sets TimeToScan to 8 unless the user picks
        ' another one.
        DurationList.SelectedIndex = 0
    End Sub
End Class
