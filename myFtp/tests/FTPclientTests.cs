// FTPclient's file checks against the FTP server the test command starts on 127.0.0.1:21, which
// refuses SIZE in ASCII mode (as Mono's FtpWebRequest sends it).
using System;
using System.IO;
using myFtp;
using Xunit;

public class FTPclientTests
{
    [Fact]
    public void FtpFileExistsAndGetFileSizeTellFilesFromFoldersAndMissingPaths()
    {
        string root = Environment.GetEnvironmentVariable("FTP_ROOT") ?? "/tmp/ftproot";
        string name = "c" + Guid.NewGuid().ToString("N").Substring(0, 8);
        Directory.CreateDirectory(Path.Combine(root, name, "sub"));
        File.WriteAllText(Path.Combine(root, name, "f.txt"), "12345");
        FTPclient client = new FTPclient("127.0.0.1", Environment.GetEnvironmentVariable("FTP_USER") ?? "ftpuser", Environment.GetEnvironmentVariable("FTP_PASS") ?? "ftppass");
        Assert.True(client.FtpFileExists("/" + name + "/f.txt"));
        Assert.Equal(5, client.GetFileSize("/" + name + "/f.txt"));
        Assert.False(client.FtpFileExists("/" + name + "/sub"));
        Assert.False(client.FtpFileExists("/" + name + "/none.txt"));
        Assert.False(client.FtpFileExists("/" + name + "/nodir/f.txt"));
    }
}
