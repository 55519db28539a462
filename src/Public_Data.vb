''' <summary>
''' Holds the program-wide shared data: the radio command byte codes, the list of program states,
''' and variables that track the current state, the channel search, the forms used as data sources
''' and the last sniffer info. Because this is a Module, every member is shared and reachable from
''' any other code without qualification, so all parts of the program read and write the same single
''' copy.
''' </summary>
Module Public_Data
    'Codici Comando
    Enum Command
        COMMAND_InfoMicroRadio = &H21                       'Legge le info relative ad un devices
        COMMAND_MicroRadio_Error = &H24
        COMMAND_Find_Network_On_Channel = &H30
        COMMAND_Dissociate = &H63
        COMMAND_Associate = &H6E

        COMMAND_Acquisizione_Indirizzi = &H32
        COMMAND_Indirizzi_Disponibili = &H34
        COMMAND_Read_Entry_Information = &H33
        COMMAND_Read_Sequential_Data = &H4C
        COMMAND_Read_Sequential_BlockData = &H4E
        COMMAND_Write_Sequential_Data = &H53
        COMMAND_Change_Network = &H6F
        COMMAND_Buzzer = &H62
        ''' <summary>
        ''' Has the same value &amp;H63 as COMMAND_Dissociate, so a received &amp;H63 maps back to
        ''' only one name and comparisons cannot tell the two apart.
        ''' </summary>
        COMMAND_Trig_Command = &H63
        COMMAND_Channel_Scan = &H31
    End Enum
    Public Const MAX_IDRONIC_CHILD_DEVICE_NUMBER = 11
    Public Const NETWORK_FORM_SIZE = 983

    'Lista degli stati di programma
    Enum SystemStatus
        ''' <summary>
        ''' Members have no explicit values, so they count up from 0 in order (IDLE = 0,
        ''' ATTESA_CONNESSIONE = 1); adding or moving a member renumbers every member after it.
        ''' </summary>
        IDLE
        ATTESA_CONNESSIONE
        RICERCA_RETI
        DISSOCIAZIONE_IN_CORSO
        RICHIESTA_ASSOCIAZIONE
        AGGIORNA_INFO_SNIFFER
        CHANGE_SERVICE_NETWORK
        RICERCA_ROUTER
        RICERCA_ROUTER_NEW
        RECUPERO_INFO_DEVICE

        SCRITTURA_STRINGA_DOMINIO
        SCRITTURA_STRINGA_ZONA
        SCRITTURA_STRINGA_NOME
        SCRITTURA_VARIABILE
        SCRITTURA_CONFIG_DEVICE
        SCRITTURA_STRINGHE_DEVICE

        JUMP_TO_SERVICE_NETWORK
        JUMP_TO_OLD_NETWORK
        RICHIESTA_CAMBIO_NETWORK
        RICHIESTA_INIZIALIZZAZIONE_DEVICE
        RICHIESTA_INIZIALIZZAZIONE_CONFIG
        RICHIESTA_BOOT_NORMAL
        RICHIESTA_BOOT_CLONE

        RICHIESTA_DATI_DEVICE
        SCRITTURA_DATI_DEVICE
        RICHIESTA_DATI_TERMINALE
        SCRITTURA_DATI_TERMINALE
        RICHIESTA_INFO_ROUTER

        TEST_DEVICE
        RESET_REQUEST
        CHANNEL_SCAN_REQUEST
        ABILITAZIONE_CAMBIO_NETWORK

        CYC
    End Enum
    ''' <summary>
    ''' Declared as Integer rather than SystemStatus, so it holds the enum's numeric values and
    ''' accepts any integer without a type check.
    ''' </summary>
    Public Status As Integer
    Public SecondaryStatus As Integer
    Public ChannelIndex As Integer = 0
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until it is sized with ReDim or an array is
    ''' assigned to it.
    ''' </summary>
    Public AvailableChannel() As Integer                'Array per la ricerca delle reti disponibili

    Public refreshList As Boolean = False
    Public TimeToScan As Integer
    Public LostResponse As Integer = 0

    Public EnableChange As Boolean = False
    Public SourceDataForm As DataForm
    Public SourceTerminalForm As TerminalData
    Public SourceTerminalDataForm As TerminalData

    Public RequestAddress As Integer
    Public Structure SnifferDataStructure
        Dim panID As Integer
        Dim Channel As Integer
        Dim emberNetworkState As Integer
        Dim emberStackIsUp As Integer
        Dim TerminalDigitalVariables As Integer
        Dim TerminalAnalogVariables As Integer
        Dim TerminalIntegerVariables As Integer
    End Structure
    ''' <summary>
    ''' A new structure starts with every field at 0 until sniffer info is stored here.
    ''' </summary>
    Public SnifferData As SnifferDataStructure = New SnifferDataStructure

End Module
