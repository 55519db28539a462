Imports System.IO.Ports

Module SerialPortOperations

    ''' <summary>
    ''' Refills the list with the current port names, clearing old entries first. Returns False when
    ''' no port is found.
    ''' </summary>
    Function GetAvailableSerialPort(ByVal List As ListBox) As Boolean

        Dim i As Integer
        Dim SPName As String

        'Function try to get available serial port on pc

        'Function return FALSE if enumeration failed or
        'no serial port are available on pc


        'Get Available serial port

        List.Items.Clear()

        For i = 0 To My.Computer.Ports.SerialPortNames.Count - 1

            SPName = My.Computer.Ports.SerialPortNames(i)
            List.Items.Add(SPName)

        Next

        If List.Items.Count = 0 Then

            ' Notihng found
            Exit Function

        End If

        Return True

    End Function

    Enum SerialPortOpenResult As Integer
        SerialPort_OpenError 'Something going wrong
        SerialPort_NotAvailable
        SerialPort_OpenSuccess
    End Enum

    ''' <summary>
    ''' Returns SerialPort_NotAvailable if the port is already open, and SerialPort_OpenError when
    ''' nothing is selected or Open fails. Baud rate and other settings stay as the caller set them.
    ''' </summary>
    Function OpenSerialPort(ByVal SerialPort As SerialPort, ByVal FromList As ComboBox) As SerialPortOpenResult

        Dim portname As String

        If SerialPort.IsOpen Then
            Return SerialPortOpenResult.SerialPort_NotAvailable
        End If

        'Get portname from combo-list
        portname = FromList.SelectedItem

        If portname Is Nothing Then
            Return SerialPortOpenResult.SerialPort_OpenError
        End If

        SerialPort.PortName = portname

        ' Try to open serial port at current BaudRate
        Try
            SerialPort.Open()
        Catch ex As Exception
            Return SerialPortOpenResult.SerialPort_OpenError
        End Try

        Return SerialPortOpenResult.SerialPort_OpenSuccess

    End Function

End Module
