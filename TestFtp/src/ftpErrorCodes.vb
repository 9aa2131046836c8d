Module ftpErrorCodes

    ''' <summary>
    ''' Each member's value is the FTP reply code its name describes.
    ''' </summary>
    Enum MyEnumFtp
        Restart_Marker_Reply = 110
        Service_ready_in_nnn_minutes = 120
        Data_connection_already_open_transfer_starting = 125
    End Enum

End Module
