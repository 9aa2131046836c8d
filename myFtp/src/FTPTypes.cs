/*
 * Enumerations and callbacks shared by FTPItem, FTPControlSocket and the programs that use them.
 */
namespace myFtp
{
    /// <summary>TYPE sent to the server: ASCII is TYPE A, anything else is TYPE I.</summary>
    public enum FTPTransferType { ASCII, BINARY, UsePassive }

    /// <summary>PASV opens the data connection to the server, ACTIVE lets the server connect back.</summary>
    public enum FTPConnectMode { PASV, ACTIVE }

    /// <summary>0 is an upload, 1 a download; ToString gives "Up" or "Down".</summary>
    public enum FTPDirection { Up = 0, Down = 1 }

    /// <summary>State that FTPItem reports through UpdateStatus.</summary>
    public enum FTPStatus { TRANSFERRING, COMPLETE, ERROR }

    /// <summary>Receives each reply the server sends on the control connection.</summary>
    public delegate void UpdateReply(string reply);

    /// <summary>Receives a transfer's progress in bytes and its state.</summary>
    public delegate void UpdateStatus(FTPItem item, long bytesTransferred, FTPStatus status);
}
