''' <summary>
''' Icons for the remote file list. Mono has no shell to ask for a file type's own icon, so every
''' extension gets the same system icon at the size asked for.
''' </summary>
Public Class clsIcon
    Public Enum IconSize
        SmallIcon
        LargeIcon
    End Enum

    ''' <summary>
    ''' The icon for a file with the given extension (e.g. ".txt"). The callers pass "" as the last
    ''' argument; it is not read.
    ''' </summary>
    Public Shared Function GetDefaultIcon(ByVal extension As String, ByVal size As IconSize, ByVal fileName As String) As Icon
        Dim side As Integer = If(size = IconSize.SmallIcon, 16, 32)
        Return New Icon(SystemIcons.WinLogo, side, side)
    End Function
End Class
