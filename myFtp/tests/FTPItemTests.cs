// Drives FTPItem against the FTP server that the test command starts on 127.0.0.1:21
// (FTP_ROOT is its folder, FTP_USER and FTP_PASS its login).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using myFtp;
using Xunit;

public class FTPItemTests : IDisposable
{
    /// <summary>
    /// Login and server folder come from environment variables, with the same fallbacks
    /// FTPclientTests uses.
    /// </summary>
    static readonly string User = Environment.GetEnvironmentVariable("FTP_USER") ?? "ftpuser";
    static readonly string Pass = Environment.GetEnvironmentVariable("FTP_PASS") ?? "ftppass";
    static readonly string Root = Environment.GetEnvironmentVariable("FTP_ROOT") ?? "/tmp/ftproot";

    /// <summary>
    /// xUnit creates a new instance for every test, so each test works in its own randomly named
    /// folder, both locally and under the server root.
    /// </summary>
    readonly string name = "t" + Guid.NewGuid().ToString("N").Substring(0, 8);
    readonly string local;
    /// <summary>
    /// Both lists are filled under lock by the callbacks set in NewItem. replies receives every
    /// control-connection reply, and events receives "STATUS bytes" strings.
    /// </summary>
    readonly List<string> replies = new List<string>();
    readonly List<string> events = new List<string>();
    /// <summary>
    /// started is set by the first TRANSFERRING report, finished by the first COMPLETE or ERROR. A
    /// ManualResetEvent stays signalled until Reset, so a test that runs a second transfer resets
    /// it first.
    /// </summary>
    readonly ManualResetEvent finished = new ManualResetEvent(false);
    readonly ManualResetEvent started = new ManualResetEvent(false);

    public FTPItemTests()
    {
        local = Path.Combine(Path.GetTempPath(), name);
        Directory.CreateDirectory(local);
        // The server-side folder is created directly in the server's root folder, so tests can
        // prepare and inspect remote files through the local file system.
        Directory.CreateDirectory(Path.Combine(Root, name));
    }

    public void Dispose()
    {
        Directory.Delete(local, true);
    }

    FTPItem NewItem()
    {
        // The reply callback is the UpdateReply delegate handed to the item's constructor.
        FTPItem item = new FTPItem("127.0.0.1", 21, s => { lock (replies) replies.Add(s); });
        item.user = User;
        item.password = Pass;
        item.delegateUpdateStatus = (i, bytes, status) =>
        {
            // Added in a finally block, which Abort and KIll cannot cut off halfway through Add.
            try { }
            finally { lock (events) events.Add(status + " " + bytes); }
            if (status == FTPStatus.TRANSFERRING) started.Set();
            if (status != FTPStatus.TRANSFERRING) finished.Set();
        };
        return item;
    }

    FTPItem LoggedIn()
    {
        FTPItem item = NewItem();
        item.Login(User, Pass);
        return item;
    }

    // Waits for the worker to report its end and for its thread to stop.
    void WaitForWorker(FTPItem item)
    {
        // This waits up to 20 s for the end report. It then polls the worker's state every 50 ms,
        // at most 200 times (10 s), until Stopped is set. The final check also accepts Aborted.
        Assert.True(finished.WaitOne(20000), "no COMPLETE or ERROR reported");
        for (int i = 0; i < 200 && (item.ThreadState() & ThreadState.Stopped) == 0; i++)
            Thread.Sleep(50);
        Assert.True((item.ThreadState() & (ThreadState.Stopped | ThreadState.Aborted)) != 0, "worker still running");
    }

    static byte[] BinaryContent(int size)
    {
        byte[] data = new byte[size];
        // Every seventh byte is CR, and other multiples of five are LF: i=0 gives '\r', i=5 gives
        // '\n', i=35 gives '\r' because the 7 test comes first, and i=6 gives 6. Any line-ending
        // conversion therefore changes the bytes, and the byte-for-byte comparisons fail.
        for (int i = 0; i < size; i++)
            data[i] = (byte)(i % 7 == 0 ? '\r' : i % 5 == 0 ? '\n' : i % 251);
        return data;
    }

    [Fact]
    public void LoginNoOpQuitAndSeparateUserPassword()
    {
        FTPItem item = LoggedIn();
        item.NoOp();
        Assert.Equal("200", item.LastValidReply.ReplyCode);
        item.SendUser(User);
        item.SetPassword(Pass);
        item.Quit();
        Assert.Equal("221", item.LastValidReply.ReplyCode);
        // The 230 login reply is only seen through the reply callback, since Login returns
        // nothing.
        Assert.Contains(replies, r => r.StartsWith("230"));
    }

    [Fact]
    public void WrongPasswordIsRefused()
    {
        FTPItem item = NewItem();
        Assert.Throws<FTPException>(() => item.Login(User, "wrong" + Pass));
    }

    [Fact]
    public void DirChdirAndPwd()
    {
        File.WriteAllText(Path.Combine(Root, name, "a.txt"), "hello");
        Directory.CreateDirectory(Path.Combine(Root, name, "sub"));
        FTPItem item = LoggedIn();
        // Without the flag, Dir returns bare names. They are sorted here because the server's
        // order is not fixed.
        Assert.Equal(new[] { "a.txt", "sub" }, item.Dir("/" + name).OrderBy(s => s).ToArray());
        string[] full = item.Dir("/" + name, true);
        Assert.Equal(2, full.Length);
        // With the flag, Dir returns full LIST lines that FTPfileInfo must be able to parse. The
        // size of 5 is the length of "hello".
        FTPfileInfo file = full.Select(l => new FTPfileInfo(l, "/" + name)).Single(f => f.Filename == "a.txt");
        Assert.Equal(5, file.Size);
        Assert.Equal(FTPfileInfo.DirectoryEntryTypes.File, file.FileType);
        item.Chdir("/" + name + "/sub");
        Assert.Equal("/" + name + "/sub", item.Pwd());
        Assert.Empty(item.Dir("/" + name + "/sub"));
        // Changing into a folder that does not exist must raise FTPException rather than fail
        // silently.
        Assert.Throws<FTPException>(() => item.Chdir("/" + name + "/missing"));
        item.Quit();
    }

    [Fact]
    public void MkdirRenameDeleteRmdir()
    {
        string dir = "/" + name;
        File.WriteAllText(Path.Combine(Root, name, "f.txt"), "x");
        FTPItem item = LoggedIn();
        item.Mkdir(dir + "/new");
        Assert.True(Directory.Exists(Path.Combine(Root, name, "new")));
        item.Rename(dir + "/f.txt", dir + "/g.txt");
        Assert.True(File.Exists(Path.Combine(Root, name, "g.txt")));
        item.Delete(dir + "/g.txt");
        Assert.False(File.Exists(Path.Combine(Root, name, "g.txt")));
        item.Rmdir(dir + "/new");
        Assert.False(Directory.Exists(Path.Combine(Root, name, "new")));
        // g.txt was deleted just above, so deleting it again must be refused with FTPException.
        Assert.Throws<FTPException>(() => item.Delete(dir + "/g.txt"));
        item.Quit();
    }

    [Fact]
    public void SystemHelpSiteModTimeQuote()
    {
        File.WriteAllText(Path.Combine(Root, name, "m.txt"), "x");
        // The write time is set as UTC. ModTime must return the same clock value, and DateTime
        // equality ignores Kind.
        File.SetLastWriteTimeUtc(Path.Combine(Root, name, "m.txt"), new DateTime(2020, 5, 6, 7, 8, 9));
        FTPItem item = LoggedIn();
        Assert.StartsWith("UNIX", item.System());
        Assert.Contains("NOOP", item.Help(""));
        Assert.True(item.Site("CHMOD 644 /" + name + "/m.txt"));
        Assert.Equal(new DateTime(2020, 5, 6, 7, 8, 9), item.ModTime("/" + name + "/m.txt"));
        item.Quote("NOOP", new[] { "200" });
        // Quote throws when the server's code is not among the accepted ones; an unknown command
        // is not answered with 200.
        Assert.Throws<FTPException>(() => item.Quote("XYZW", new[] { "200" }));
        item.Quit();
    }

    /// <summary>
    /// UsePassive is neither ASCII nor BINARY, so it is expected to behave as a binary transfer.
    /// </summary>
    [Theory]
    [InlineData(FTPTransferType.BINARY, FTPConnectMode.PASV)]
    [InlineData(FTPTransferType.BINARY, FTPConnectMode.ACTIVE)]
    [InlineData(FTPTransferType.UsePassive, FTPConnectMode.PASV)]
    public void BinaryFileUpAndDownArrivesByteIdentical(FTPTransferType type, FTPConnectMode mode)
    {
        byte[] content = BinaryContent(70000);
        File.WriteAllBytes(Path.Combine(local, "up.bin"), content);
        FTPItem up = NewItem();
        up.TransferType = type;
        up.ConnectMode = mode;
        // The item gets a backslash-joined local path, but the assertions read the file through
        // Path.Combine. So the test passes only when the transfer reaches that same file.
        up.localPath = local + "\\up.bin";
        up.remotePath = "/" + name + "/up.bin";
        up.size = content.Length;
        up.PutRemoteFile();
        WaitForWorker(up);
        // The first report must be TRANSFERRING, and the last must be COMPLETE with all 70000
        // bytes counted.
        Assert.Equal("TRANSFERRING", events[0].Split(' ')[0]);
        Assert.Equal("COMPLETE " + content.Length, events.Last());
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(Root, name, "up.bin")));

        events.Clear();
        // finished is still signalled from the upload, so it is reset before the download starts.
        finished.Reset();
        FTPItem down = NewItem();
        down.TransferType = type;
        down.ConnectMode = mode;
        down.localPath = local + "\\down.bin";
        down.remotePath = "/" + name + "/up.bin";
        down.GetRemoteFile();
        WaitForWorker(down);
        Assert.Equal("COMPLETE " + content.Length, events.Last());
        Assert.DoesNotContain(events, e => e.StartsWith("ERROR"));
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(local, "down.bin")));
        // A 226 reply confirms that the server closed the data connection after a finished
        // transfer.
        Assert.Contains(replies, r => r.StartsWith("226"));
    }

    [Theory]
    [InlineData(FTPConnectMode.PASV)]
    [InlineData(FTPConnectMode.ACTIVE)]
    public void AsciiFileUpAndDownKeepsItsLines(FTPConnectMode mode)
    {
        File.WriteAllText(Path.Combine(local, "up.txt"), "one\ntwo\n");
        FTPItem up = NewItem();
        up.ConnectMode = mode;
        up.localPath = local + "\\up.txt";
        up.remotePath = "/" + name + "/up.txt";
        up.PutRemoteFile();
        WaitForWorker(up);
        Assert.Equal("COMPLETE", events.Last().Split(' ')[0]);
        // ReadAllLines compares lines rather than bytes, so either LF or CRLF endings on the
        // server pass.
        Assert.Equal(new[] { "one", "two" }, File.ReadAllLines(Path.Combine(Root, name, "up.txt")));

        events.Clear();
        finished.Reset();
        FTPItem down = NewItem();
        down.ConnectMode = mode;
        down.localPath = local + "\\down.txt";
        down.remotePath = "/" + name + "/up.txt";
        down.GetRemoteFile();
        WaitForWorker(down);
        Assert.Equal("COMPLETE", events.Last().Split(' ')[0]);
        Assert.Equal(new[] { "one", "two" }, File.ReadAllLines(Path.Combine(local, "down.txt")));
    }

    [Fact]
    public void FolderTreeUpAndDown()
    {
        byte[] content = BinaryContent(3000);
        Directory.CreateDirectory(Path.Combine(local, "tree", "a", "b"));
        File.WriteAllBytes(Path.Combine(local, "tree", "top.bin"), content);
        File.WriteAllBytes(Path.Combine(local, "tree", "a", "b", "deep.bin"), content);
        FTPItem up = NewItem();
        up.TransferType = FTPTransferType.BINARY;
        // dirFlag makes localPath and remotePath folders; the whole tree, including the nested a/b
        // folders, must be copied.
        up.dirFlag = true;
        up.localPath = local + "\\tree";
        up.remotePath = "/" + name + "/tree";
        up.PutRemoteFile();
        WaitForWorker(up);
        Assert.Equal("COMPLETE", events.Last().Split(' ')[0]);
        // deep.bin can only exist if the nested folders a and b were created on the server first.
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(Root, name, "tree", "a", "b", "deep.bin")));
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(Root, name, "tree", "top.bin")));

        events.Clear();
        finished.Reset();
        FTPItem down = NewItem();
        down.TransferType = FTPTransferType.BINARY;
        down.dirFlag = true;
        down.localPath = local + "\\copy";
        down.remotePath = "/" + name + "/tree";
        down.GetRemoteFile();
        WaitForWorker(down);
        Thread.Sleep(300);
        Assert.Equal("COMPLETE", events.Last().Split(' ')[0]);
        Assert.DoesNotContain(events, e => e.StartsWith("ERROR"));
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(local, "copy", "a", "b", "deep.bin")));
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(local, "copy", "top.bin")));
    }

    FTPItem StartLargeUpload(FTPConnectMode mode = FTPConnectMode.PASV)
    {
        // The 60,000,000 zero bytes keep the upload running long enough for pause, KIll and Abort
        // to act while it is in progress.
        File.WriteAllBytes(Path.Combine(local, "big.bin"), new byte[60000000]);
        FTPItem up = NewItem();
        up.TransferType = FTPTransferType.BINARY;
        up.ConnectMode = mode;
        up.localPath = local + "\\big.bin";
        up.remotePath = "/" + name + "/big.bin";
        up.PutRemoteFile();
        // This returns only once the first progress report has arrived, so the transfer is known
        // to be under way.
        Assert.True(started.WaitOne(20000));
        return up;
    }

    [Fact]
    public void PauseThenResume()
    {
        FTPItem up = StartLargeUpload();
        up.pause();
        // The 200 ms pause lets reports already under way arrive before the event count is taken.
        // An unchanged count 500 ms later shows no progress while paused.
        Thread.Sleep(200);
        int count = events.Count;
        Thread.Sleep(500);
        Assert.Equal(count, events.Count);
        up.Resume();
        WaitForWorker(up);
        // After Resume, the transfer must finish with every byte counted, which shows it continued
        // rather than failed.
        Assert.Equal("COMPLETE 60000000", events.Last());
    }

    [Fact]
    public void KillAndAbortStopTheTransfer()
    {
        FTPItem up = StartLargeUpload();
        up.pause();
        // KIll is called on a paused transfer. The worker must still stop within a second and
        // never report COMPLETE.
        up.KIll();
        Thread.Sleep(1000);
        Assert.True((up.ThreadState() & (ThreadState.Stopped | ThreadState.Aborted)) != 0);
        Assert.DoesNotContain(events, e => e.StartsWith("COMPLETE"));

        // In ACTIVE mode the data field is the listening socket, which cannot be shut down.
        events.Clear();
        // started was set by the first upload and would let the second StartLargeUpload return at
        // once without this reset.
        started.Reset();
        FTPItem up2 = StartLargeUpload(FTPConnectMode.ACTIVE);
        up2.Abort();
        Thread.Sleep(1000);
        Assert.True((up2.ThreadState() & (ThreadState.Stopped | ThreadState.Aborted)) != 0);
        Assert.DoesNotContain(events, e => e.StartsWith("COMPLETE"));
        // ABOR was sent and answered, so the session was closed.
        Assert.Contains(up2.LastValidReply.ReplyCode, new[] { "225", "226", "426" });
    }

    [Fact]
    public void AbortDuringADownloadReportsNoCompleteAndQuits()
    {
        // 100000 lines of 99 characters each make a file of 9,900,000 bytes, large enough to still
        // be downloading when Abort is called.
        File.WriteAllText(Path.Combine(Root, name, "long.txt"), string.Concat(Enumerable.Repeat(new string('x', 98) + "\n", 100000)));
        FTPItem down = NewItem();
        down.localPath = local + "\\long.txt";
        down.remotePath = "/" + name + "/long.txt";
        down.GetRemoteFile();
        Assert.True(started.WaitOne(20000));
        down.Abort();
        Thread.Sleep(1000);
        Assert.True((down.ThreadState() & (ThreadState.Stopped | ThreadState.Aborted)) != 0);
        Assert.DoesNotContain(events, e => e.StartsWith("COMPLETE"));
        // QUIT got its own answer: no reply on the control connection went to the worker instead.
        Assert.Equal("221", down.LastValidReply.ReplyCode);
    }

    [Fact]
    public void ResumeFtpFileDownloadContinuesAPartialFile()
    {
        byte[] content = BinaryContent(10000);
        File.WriteAllBytes(Path.Combine(Root, name, "r.bin"), content);
        // The local file holds only the first 4000 of the 10000 bytes. It can match the full
        // content afterwards only if the remaining 6000 bytes are appended to it.
        File.WriteAllBytes(Path.Combine(local, "r.bin"), content.Take(4000).ToArray());
        // The login travels in the URI's user-info part, and no callbacks are set on this item.
        new FTPItem("127.0.0.1", 21).ResumeFtpFileDownload(
            new Uri("ftp://" + User + ":" + Pass + "@127.0.0.1/" + name + "/r.bin"), Path.Combine(local, "r.bin"));
        Assert.Equal(content, File.ReadAllBytes(Path.Combine(local, "r.bin")));
    }

    [Fact]
    public void FailingTransferReportsErrorAndRaisesRetries()
    {
        FTPItem down = NewItem();
        down.TransferType = FTPTransferType.BINARY;
        down.localPath = local + "\\none.bin";
        down.remotePath = "/" + name + "/none.bin";
        down.GetRemoteFile();
        WaitForWorker(down);
        // The remote file does not exist, so the transfer must end with an ERROR report that
        // counts 0 bytes.
        Assert.Equal("ERROR 0", events.Last());
        // One failed attempt must raise Retries from 0 to 1.
        Assert.Equal(1, down.Retries);
    }
}

public class FTPfileInfoTests
{
    [Fact]
    public void ParsesWindowsAndUnixListLines()
    {
        // The name group runs to the end of the line, so "My Folder" keeps its space. FullName
        // joins it to "/pub" with one slash.
        FTPfileInfo dir = new FTPfileInfo("12-18-26  03:15PM       <DIR>          My Folder", "/pub");
        Assert.Equal(FTPfileInfo.DirectoryEntryTypes.Directory, dir.FileType);
        Assert.Equal("My Folder", dir.Filename);
        Assert.Equal("/pub/My Folder", dir.FullName);
        FTPfileInfo file = new FTPfileInfo("01-02-25  09:05AM                 1234 report.tar.gz", "/pub");
        Assert.Equal(1234, file.Size);
        Assert.Equal(new DateTime(2025, 1, 2, 9, 5, 0), file.FileDateTime);
        // NameOnly cuts at the last dot only, so the double extension keeps "report.tar".
        Assert.Equal("report.tar", file.NameOnly);
        FTPfileInfo old = new FTPfileInfo("-rw-r--r--   1 owner group   77 Mar  4  2019 a b.txt", "/");
        Assert.Equal("a b.txt", old.Filename);
        Assert.Equal(new DateTime(2019, 3, 4), old.FileDateTime);
        // "garbage" matches neither listing pattern, so the constructor throws ArgumentException.
        Assert.Throws<ArgumentException>(() => new FTPfileInfo("garbage", "/"));
    }
}
