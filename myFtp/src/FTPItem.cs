/*
 * Runs one FTP transfer job, uploading or downloading a single file or a whole folder tree over a
 * hand-driven FTP control connection, and also offers one-call wrappers for standard FTP commands.
 * PutRemoteFile or GetRemoteFile starts a background thread that calls Login, then Put or Get,
 * then Quit. Single files travel over a data socket that InitPut or InitGet opens and
 * GetDataStream hands out. Folder trees are walked recursively, with each file passed to a
 * separate FTPclient session. Progress goes to delegateUpdateStatus and server replies to
 * delegateUpdateReply, while pause, Resume, KIll and Abort act directly on the worker thread.
 */
using System;
using System.Collections;
using System.Diagnostics;
using System.Threading;
using System.IO;
using System.Net.Sockets;
using System.Net;


namespace myFtp
{
	/// <summary>
	/// Holds the settings of one transfer job and its live session. The control field exists only
	/// between Login and Quit or Abort, so every member that touches it needs a logged-in instance.
	/// </summary>
	public class FTPItem   
	{
		// ********************************************************
		//Общедоступные константы
		
		// Используется в этом классе и экземпляром FTP класса управлений
		// Клиент по каналу управления (т.е. не по каналу данных)
		//           20 - канал данных сервера
		//           21 - канал управления сервера
		private FTPControlSocket control = null;
        /// <summary>
        /// Data-channel socket shared by InitPut, InitGet and Dir, each of which replaces it before
        /// a transfer. GetDataStream then reads from it, so only one data transfer can run per
        /// instance at a time.
        /// </summary>
        private Socket data = null;
        private int timeout = 0;
        //Типы передачи
        public FTPTransferType TransferType = FTPTransferType.ASCII;
        
        /// <summary>
        /// Passive by default. GetDataStream treats data as an already connected socket in PASV
        /// mode, and as a listening socket to Accept from in ACTIVE mode.
        /// </summary>
        private FTPConnectMode connectMode = FTPConnectMode.PASV;
        public string remoteHost = "";
        public int controlPort = 21;
        public string date ="";
        public string time ="";
        /// <summary>
        /// Passed on as the expected size of a single-file transfer. The folder download adds every
        /// downloaded file's listed size to it, so after a folder download it no longer holds the
        /// value first set.
        /// </summary>
        public long size = 0;
        public string name ="";
        public bool dirFlag = false;
        public string remotePath ="";
        public string localPath ="";
        public FTPDirection direction ;
        public string user;
        public string password;
        public DateTime startTime;
        /// <summary>
        /// Running byte count for folder transfers, shared across all recursion levels and never
        /// reset here. Progress callbacks for folders report this value, while single-file
        /// transfers report their own local count instead.
        /// </summary>
        public long totalbytes =0;
        /// <summary>
        /// Exact layout that ModTime expects for the MDTM reply text: four-digit year, then month,
        /// day, hour, minute and second, with no separators.
        /// </summary>
        private static string dtFormat = "yyyyMMddHHmmss";
        private static string BINARY_CHAR = @"I";
        private static string ASCII_CHAR  = @"A";

        /// <summary>
        /// Worker started by GetRemoteFile or PutRemoteFile. It stays null until then, so
        /// ThreadState, pause, Resume, KIll and Abort need one of those to have been called first.
        /// </summary>
        private Thread thread;
        public long slno;
        /// <summary>
        /// Raised by one each time DoGet or DoPut ends in an exception. Nothing in this class reads
        /// it back.
        /// </summary>
        public int Retries = 0;
        /// <summary>
        /// Text label updated by the worker and by the pause, resume and abort calls, for callers
        /// that want to show the job's state.
        /// </summary>
        public string currentstatus;

        public string shutstatus ;



		// ********************************************************
		public FTPItem(string remoteHost, int controlPort)
		{   
            // Leaves delegateUpdateReply unset. upreply calls it without a null check, so assign
            // it before Login if the control socket uses that callback.
            name = "";
            time = "";
            date = "";	
			localPath = "";
            remotePath = "";
			size      = 0;
            dirFlag = false;
			this.remoteHost  = remoteHost;
			this.controlPort = controlPort;
		}
        /// <summary>
        /// Same initial state as the other constructor, but the reply callback is stored up front.
        /// </summary>
        public FTPItem(string remoteHost, int controlPort,UpdateReply up)
        {
            delegateUpdateReply = up;
            name = "";
            time = "";
            date = "";
            localPath = "";
            remotePath = "";
            size = 0;
            dirFlag = false;
            this.remoteHost = remoteHost;
            this.controlPort = controlPort;
        }

		
		// ********************************************************
		// Установка тайм-аута на операции сокета - значение 
		//в миллисекундах
		public int Timeout
		{
			// Forwards straight to the control socket, so it can only be set after Login has
			// created that socket.
			set
			{
				timeout          = value;
				control.Timeout  = value;
			}
		}

		// ********************************************************
		// Установка режима связи FTP подключения.
		public FTPConnectMode ConnectMode
		{
			set
			{
				// Read on the next CreateDataSocket call and in GetDataStream. Changing it between
				// those two steps would make GetDataStream treat the socket the wrong way.
				connectMode = value;
			}
		}

		// ********************************************************
		// Получить последнее действительный ответ, полученный из FTP сервера
		private FTPReply lastValidReply=null;
		public FTPReply LastValidReply
		{
			get
			{
				return lastValidReply;
			}
		}

		
		// ********************************************************
		// Регистрация потока к укоряющий вывод.  Для целей отладки.
		public StreamWriter LogStream
		{
			set
			{
				// Needs the control socket, so set it only after Login.
				control.LogStream = value;
			}
		}
		
		// ***************************************************************
		// Отправить соответствующий Type или ASCII or BINARY
		// на FTP сервер. 
		public void SendTransferType()
		{
			// Only the ASCII transfer type sends TYPE A. Any other value is moved as binary by Put
			// and Get, so it sends TYPE I, and the server must answer 200 (command okay).
			string sc = ASCII_CHAR;
			if (!TransferType.Equals(FTPTransferType.ASCII))
				sc = BINARY_CHAR;
			string cmdString= control.SendCommand("TYPE "+sc);
			lastValidReply  = control.ValidateReply(cmdString, "200");              
		}
		

		// ***************************************************************
		// Login - является точкой входа для инициализации соединения 
		// с FTP сервером. 
        public UpdateStatus delegateUpdateStatus;
        public UpdateReply delegateUpdateReply;
		/// <summary>
		/// Each call builds a new control connection and replaces any earlier one without closing
		/// it.
		/// </summary>
		public void Login(string user, string password)
		{
            //Створення управляючого сокету 
            control = new FTPControlSocket(remoteHost, controlPort, null, 0, new UpdateReply(upreply)); 
            // Turns on response debugging for every new session.
            control.DebugResponses(true);
            //Получите имя пользователя, отправить USER командный
            string cmdString = control.SendCommand("USER "+user);
            lastValidReply = control.ValidateReply(cmdString, "331");
            //Отправить пароль на сервер
            cmdString = control.SendCommand("PASS "+password);
            lastValidReply = control.ValidateReply(cmdString, "230");
            //Установить тип не-ASCII передачи
            SendTransferType();
		}
        //UpdateReply 
        public void upreply(string s)
        {
            // Relays each server reply from the control socket to the caller's callback. It does
            // not check for null.
            this.delegateUpdateReply(s);
        }

		// ***************************************************************
		// Просто имя SendUser для доступа к функции FTP
		public void SendUser(string user)
		{
		   //Получите имя пользователя, отправить USER командный
		   string cmdString = control.SendCommand("USER "+user);
		   // Accepts 230 (logged in with no password needed) as well as 331, so this works with
		   // servers that need no password.
		   string [] vc = {"230","331" };
		   lastValidReply   = control.ValidateReply(cmdString, vc);							   
		}
		
		
		// ***************************************************************
		// Просто  пароль access функции, предоставляемой FTP сервером						   
		public  void SetPassword(string password)
		{
		   //Отправить пароль на сервер
		   string cmdString = control.SendCommand("PASS "+password);			
		   // 202 (command superfluous) is accepted next to 230 for servers that had already logged
		   // the user in after USER.
		   string [] vc = new string[2];
		   vc[0] = "230";
		   vc[1] = "202";
		   lastValidReply = control.ValidateReply(cmdString, vc);                    
		}
		
		
		// ***************************************************************
		// По запросу команда, специфичная для FTP сервера
		// ВНИМАНИЕ - FTP команды обычно состоят из четырёх букв. 
        public void Quote(string command, string [] validCodes)
		{	
			string cmdResult = control.SendCommand(command);
			// If validCodes is null or empty, the reply is not checked and lastValidReply keeps
			// its previous value.
			if(validCodes == null || validCodes.Length <= 0)	
				return;
			lastValidReply =	control.ValidateReply(cmdResult,validCodes);			
		}
				
				
		// ***************************************************************
		// Проверьте передачи FTP сервером
		private void ValidateTransfer()
		{
			// Sends no command, only reads the next reply. That reply is the server's
			// end-of-transfer answer, 226 (closing data connection) or 250 (action okay), so call
			// this only after the data stream of a STOR or RETR has been closed.
			string [] validCodes = new string[2];
			validCodes[0]        = "226";
			validCodes[1]        = "250";
			string reply         = control.ReadReply();
			lastValidReply       = control.ValidateReply(reply, validCodes);
		}		
		
		
		// ***************************************************************
		// Получить расширенные / пассивный порт при активном 
		// FTP сервера ожидает подключения
		private NetworkStream GetDataStream()
		{
			// In PASV mode the data socket is already connected. In ACTIVE mode it is listening,
			// and Accept blocks until the server connects back.
			Socket s = data;
			if(connectMode.Equals(FTPConnectMode.ACTIVE)){
				s = data.Accept();
			}
			// ownsSocket Параметр = true для освобождения 
			// занятого сетью в случае Close() 
			return new NetworkStream(s, true);
		}		

        // ***************************************************************
        // dающие локальный файл для удаленного файла
        public void Put() 
        {
           
                // In ASCII mode dirFlag is ignored and localPath is always opened as a single
                // file. Folders are only handled in binary mode.
                if (TransferType == FTPTransferType.ASCII)
                {                    
                    PutASCII(localPath, remotePath, size, false);
                }
                else
                {
                    if (dirFlag)
                    {
                        PutBinary1(localPath, remotePath, size, false);
                        
                    }
                    else
                    {
                        PutBinary(localPath, remotePath, size, false);
                    }
                }
                // Reads the server's end-of-transfer reply of a single file. A folder upload sent
                // its files through other sessions, so no reply is left to read here.
                if (TransferType == FTPTransferType.ASCII || !dirFlag)
                    ValidateTransfer();
                            
        }
        
        /// <summary>
        /// Uploads the folder localPath as remoteFile. It creates the remote folder, recurses
        /// through PutBinary2 into subfolders before touching this folder's files, and sends each
        /// file through its own FTPclient session instead of this control connection.
        /// </summary>
        private void PutBinary1(string localPath, string remoteFile, long fileSize, bool append)
        {

            // Создаем объект DirectoryInfo, соответствующий 
            // конечной папке текущей директории
            DirectoryInfo dir = new DirectoryInfo(localPath);
            // Mkdir swallows a rejected MKD, so the upload goes on even when the server refuses to
            // create the folder.
            Mkdir(remoteFile);
            // Получаем файлы и подкаталоги текущего каталога
            DirectoryInfo[] dirs = dir.GetDirectories();
            foreach (DirectoryInfo d in dirs)
            {
                // Remote paths are built by joining with "//", so a child d of "up" goes to
                // "up//d". The 4096 passed as fileSize is not used by the folder walk.
                PutBinary2(d.FullName, remoteFile + "//" + d.Name, 4096, false);
            }


            FileInfo[] GetF = dir.GetFiles();
            foreach (FileInfo fileInfo in GetF)
            {
                this.delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
                // A new FTPclient login is made for every file, so a folder of n files opens n
                // extra sessions next to this one.
                FTPclient ftp = new FTPclient(remoteHost, user, password, controlPort);

                ftp.Upload(fileInfo, remoteFile + "//" + fileInfo.Name);
                // Example: with totalbytes at 0 and files of 100 and 250 bytes, the callbacks
                // report 0, 100, then 100, 350. That gives one report before and one after each
                // upload.
                totalbytes = fileInfo.Length + totalbytes;
                this.delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
                }
            // COMPLETE is always reported with the fixed value 100, not with totalbytes.
            this.delegateUpdateStatus(this, 100, FTPStatus.COMPLETE);           
            }

        /// <summary>
        /// Same walk as PutBinary1 for nested folders: it adds to the shared totalbytes but sends
        /// no COMPLETE of its own.
        /// </summary>
        private void PutBinary2(string localPath, string remoteFile, long fileSize, bool append)
        {

            // Создаем объект DirectoryInfo, соответствующий 
            // конечной папке текущей директории
            DirectoryInfo dir = new DirectoryInfo(localPath);
            Mkdir(remoteFile);
            // Получаем файлы и подкаталоги текущего каталога
            DirectoryInfo[] dirs = dir.GetDirectories();
            foreach (DirectoryInfo d in dirs)
            {
                PutBinary2(d.FullName, remoteFile + "//" + d.Name, 4096, false);
            }


            FileInfo[] GetF = dir.GetFiles();
            foreach (FileInfo fileInfo in GetF)
            {
                this.delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
                FTPclient ftp = new FTPclient(remoteHost, user, password, controlPort);

                ftp.Upload(fileInfo, remoteFile + "//" + fileInfo.Name);
                totalbytes = fileInfo.Length + totalbytes;
                this.delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
            }
            }


        /// <summary>
        /// Downloads through FtpWebRequest on its own connection, not this instance's control
        /// socket. If part of the file is already on disk, the download continues from where it
        /// stopped.
        /// </summary>
        public void ResumeFtpFileDownload(Uri sourceUri, string destinationFile)
        {
            FileInfo currentFileInfo = new FileInfo(destinationFile);
            FileStream localFileStream;

            FtpWebRequest ftpRequest = WebRequest.Create(sourceUri) as FtpWebRequest;
            ftpRequest.Method = WebRequestMethods.Ftp.DownloadFile;

            if (currentFileInfo.Exists)
            {
                // Example: a local file of 3000 bytes sets ContentOffset to 3000, so the server is
                // asked to start at byte 3000 and the new bytes are appended. A missing file
                // starts at offset 0 with a new file.
                ftpRequest.ContentOffset = currentFileInfo.Length;
                localFileStream = new FileStream(destinationFile, FileMode.Append, FileAccess.Write);
            }
            else
            {
                localFileStream = new FileStream(destinationFile, FileMode.Create, FileAccess.Write);
            }

            // Copies in 1024-byte chunks until Read returns 0, which marks the end of the response
            // stream. The using blocks close the local file and the response also when the request
            // or a read fails.
            using (localFileStream)
            using (WebResponse ftpResponse = ftpRequest.GetResponse())
            {
                Stream ftpStream = ftpResponse.GetResponseStream();
                byte[] buffer = new byte[1024];
                int numBytesRead = ftpStream.Read(buffer, 0, 1024);

                while (numBytesRead != 0)
                {
                    localFileStream.Write(buffer, 0, numBytesRead);
                    numBytesRead = ftpStream.Read(buffer, 0, 1024);
                }

                localFileStream.Close();
                ftpStream.Close();
            }
        }


		// ***************************************************************
		// Echange command validation, file stream creation 
		private void InitPut(string remoteFile, bool append)
		{            
			// Validate the direction of the transfer
            data          = control.CreateDataSocket(connectMode);
            string cmdString;
            // APPE adds to an existing remote file, while STOR creates or replaces it.
            if (append)
                cmdString = "APPE ";
            else

                cmdString = "STOR ";
			// The data socket is created before the command is sent, so the server can reach it
			// (ACTIVE) or it is already connected (PASV) when the transfer starts.
			string cmdResult  = control.SendCommand(cmdString+remoteFile);
			string [] validCodes = new string[2];
			// 125 (data connection already open) and 150 (about to open data connection) both mean
			// the server is ready to receive.
			validCodes[0] = "125";
			validCodes[1] = "150";
			lastValidReply = control.ValidateReply(cmdResult,validCodes);						
		}
		

		// ***************************************************************
		// Передайте файл, размещенный по path localPath к FTP серверу 
		// в remoteFile  как текст.		
		// ВНИМАНИЕ - содержимое remoteFile будут отображаться, но
		// размер не будет совпадать с localPath (локальный файл) 
		// из-за кодирования.
		private void PutASCII(string localPath, string remoteFile, long fileSize, bool append)
		{
			// The file stream is closed when the StreamReader wrapping it is closed, or at the end
			// of the using block if the upload fails before that.
			using (Stream srcStream   = new FileStream(localPath, FileMode.Open, FileAccess.Read))
				PutASCII(srcStream,  remoteFile, fileSize, append);			
		}
		
		
		// ***************************************************************
		// Передайте раздел файла , размещенный по path localPath к FTP серверу 
		// в remoteFile  как текст.		
		// ВНИМАНИЕ - содержимое remoteFile будут отображаться, но
		// размер не будет совпадать с localPath (локальный файл) 
		// за счет кодирования
		private void PutASCII(Stream srcStream, string remoteFile, long fileSize, bool append)
		{		
			//Установить переменные - тайм-аут и порт - для local use
			StreamReader sr 	= new StreamReader(srcStream);
			// InitPut must come before GetDataStream. In ACTIVE mode Accept only returns after
			// STOR or APPE has told the server to connect.
			InitPut(remoteFile, append);
            StreamWriter dataWriter = new StreamWriter(GetDataStream());
			string line			= null;
			// Each line is sent with CRLF whatever the local line ending was, and the last line
			// gets one even if the file lacked it. Example: the 3-byte file "a", LF, "b" goes out
			// as 6 bytes: "a", CRLF, "b", CRLF.
			long bytecount = 0;
			try
			{
				while((line = sr.ReadLine())!=null){
					dataWriter.Write(line, 0,line.Length);
					dataWriter.Write("\r\n", 0, "\r\n".Length);
					bytecount += line.Length + 2;
					this.delegateUpdateStatus(this, bytecount, FTPStatus.TRANSFERRING);
				}
				this.delegateUpdateStatus(this, bytecount, FTPStatus.COMPLETE);
			}
			finally
			{
				//Закрыть потоки
				sr.Close();
				// Flushing and closing the writer also closes the NetworkStream and its socket, which
				// tells the server the upload is over. Without this, the ValidateTransfer call in Put
				// would wait for a reply the server has not sent.
				dataWriter.Flush();
				dataWriter.Close();
			}
		}
		
		
		// ***************************************************************
		// Передайте файл, размещенный по path localPath к FTP серверу 
		// в remoteFile  как двоичном		
		// ВНИМАНИЕ - содержимое remoteFile будет идентично содержимому
		// localPath (локальный файл) и одинакового размера.
		private void PutBinary(string localPath, string remoteFile, long fileSize, bool append)
		{
			// Closed by the BufferedStream that wraps it in the overload below, or at the end of the
			// using block if STOR or the data socket fails before that.
			using (Stream srcStream   = new FileStream(localPath, FileMode.Open, FileAccess.Read))
				PutBinary(srcStream,  remoteFile, fileSize, append);
        }


		// ***************************************************************
		// Send a file from a Stream to the FTP server as binary.		
		private void PutBinary(Stream srcStream, string remoteFile, long fileSize, bool append)
		{					
			IOException ioex                    = null;
			// Closing this buffer in the finally block also closes the source stream passed in.
			BufferedStream	bufferedInputStream = new BufferedStream(srcStream);

			//Установить переменные - тайм-аут и порт - для local use
			InitPut(remoteFile, append);
			// Data is not opened until InitPut has been accepted. If InitPut throws, no data
			// stream is created.
			BinaryWriter	dataWriter		= new BinaryWriter(GetDataStream());
			int				count			= 0;
			// Example: a 1300-byte file is read in blocks of 512, 512 and 276, so the callback
			// reports 512, 1024 and 1300, followed by COMPLETE with 1300.
			byte []			buffer			= new byte[512];
            long bytecount = 0;
			try
			{
                count = 0;
				// bytecount counts only this file, unlike the shared totalbytes used by folder
				// uploads.
				while((count = bufferedInputStream.Read(buffer,0,buffer.Length))>0){
					dataWriter.Write(buffer,0,count);
                    bytecount += count;
                    this.delegateUpdateStatus(this, bytecount, FTPStatus.TRANSFERRING);
				}
                this.delegateUpdateStatus(this, bytecount, FTPStatus.COMPLETE);
			}
			catch(IOException ex){
                // The exception is kept so that the streams are closed first, then rethrown below.
                // DoPut then reports ERROR a second time and raises Retries.
                ioex = ex;
                this.delegateUpdateStatus(this, bytecount, FTPStatus.ERROR);
			}
			finally{
				//Закрыть потоки
				try{
					bufferedInputStream.Close();
					dataWriter.Flush();
					dataWriter.Close();
				}
				catch(IOException er){
					//Nothing else can be done at this point - Если исключение это повторно 
					// выйдет за рамки данного блока 
				}
			}
			// Rethrown only after the finally block has closed the data socket.
			if(ioex != null) throw ioex;			
		}			
		
        //------------------------------------
        public void Get() 
        {            
                if (TransferType == FTPTransferType.ASCII)
                {              
                    // Создаем объект DirectoryInfo, соответствующий 
                    // конечной папке текущей директории
                    string localdirpath = localPath.Substring(0, localPath.LastIndexOf("\\"));
                    if (!Directory.Exists(localdirpath))
                    {
                        Directory.CreateDirectory(localdirpath);
                    }
                    GetASCII(localPath, remotePath, size);
                }
                else
                {
                    string localdirpath = localPath.Substring(0, localPath.LastIndexOf("\\"));
                    if (!Directory.Exists(localdirpath))
                    {
                        Directory.CreateDirectory(localdirpath);
                    }
                    if (dirFlag)
                    {
                        // In folder mode localPath itself names the local target folder, which is
                        // created before the listing is fetched.
                        if (!Directory.Exists(localPath))
                        {
                            Directory.CreateDirectory(localPath);
                        }
                        GetBinary1(localPath, remotePath, size);
                    }
                    else
                    { GetBinary(localPath, remotePath, size);
                    }

                }
                // Reads the end-of-transfer reply of a single file. The folder download's listings
                // already read theirs.
                if (TransferType == FTPTransferType.ASCII || !dirFlag)
                    ValidateTransfer();            
        }

        
        /// <summary>
        /// Downloads the remote folder remoteFile into localPath. It lists the folder in full LIST
        /// form, recurses into subfolders with GetBinary2, and fetches each file through its own
        /// FTPclient session.
        /// </summary>
        private void GetBinary1(string localPath, string remoteFile, long expectedSize)
        {
            // Dir sends CWD to remoteFile first, so the server's working folder changes as a side
            // effect.
            string[] LRemoteFiles = Dir(remoteFile, true);

            foreach (string sz in LRemoteFiles)
            {
                delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);


                // Example: "x", CR, LF becomes "x", CR, which the trim then cuts down to "x".
                // Lines with several trailing CRs are trimmed too.
                string temp = sz.Replace("\r\n", "\r");
                string dat = temp.TrimEnd(new char[] { '\r' });
                FTPfileInfo fi = new FTPfileInfo(dat, remoteFile);
                // The . and .. entries are skipped so the walk never goes back up or loops on the
                // same folder.
                if (fi.NameOnly == "." || fi.NameOnly == "..")
                    continue;
                // Entries whose name is not a single plain path element are skipped, so they
                // create nothing locally.
                if (!IsPlainName(fi.Filename))
                    continue;
                if (fi.FileType == FTPfileInfo.DirectoryEntryTypes.Directory)
                {
                    if (!Directory.Exists(localPath + @"\" + fi.Filename))
                    {
                        Directory.CreateDirectory(localPath + @"\" + fi.Filename);
                    }

                    // The local and remote paths descend together, with a backslash locally and
                    // "//" remotely.
                    GetBinary2(localPath + @"\" + fi.Filename, remoteFile + "//" + fi.Filename, fi.Size);
                    Debug.WriteLine(fi.FullName);
                }
                else
                {
                    // Adds to the size field (see its note). The progress figure comes from
                    // totalbytes instead.
                    size = size + fi.Size;
                    delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
                    FTPclient ftp = new FTPclient(remoteHost, user, password, controlPort);

                    // The true argument is passed to FTPclient.Download as given for every file.
                    ftp.Download(remoteFile + "//" + fi.Filename, localPath + "\\" + fi.Filename, true);

                    totalbytes = totalbytes + fi.Size;
                    delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
                }
            }
            // COMPLETE is always reported with 0 here, not with the byte total.
            delegateUpdateStatus(this, 0, FTPStatus.COMPLETE); 
        }

        private void GetBinary2(string localPath, string remoteFile, long expectedSize)
        {
            // Same walk as GetBinary1 for nested folders, with one progress report after each file
            // and no COMPLETE of its own.
            string[] LRemoteFiles = Dir(remoteFile, true);

            foreach (string sz in LRemoteFiles)
            {            
                string temp = sz.Replace("\r\n", "\r");
                string dat = temp.TrimEnd(new char[] { '\r' });
                FTPfileInfo fi = new FTPfileInfo(dat, remoteFile);

                if (fi.NameOnly == "." || fi.NameOnly == "..")
                    continue;
                if (!IsPlainName(fi.Filename))
                    continue;
                if (fi.FileType == FTPfileInfo.DirectoryEntryTypes.Directory)
                {
                    if (!Directory.Exists(localPath + @"\" + fi.Filename))
                    {
                        Directory.CreateDirectory(localPath + @"\" + fi.Filename);
                    }

                    GetBinary2(localPath + @"\" + fi.Filename, remoteFile + "//" + fi.Filename, fi.Size);
                    Debug.WriteLine(fi.FullName);
                }
                else
                {
                    size = size + fi.Size;
                    FTPclient ftp = new FTPclient(remoteHost, user, password, controlPort);

                    ftp.Download(remoteFile + "//" + fi.Filename, localPath + "\\" + fi.Filename, true);

                    totalbytes = totalbytes + fi.Size;
                    delegateUpdateStatus(this, totalbytes, FTPStatus.TRANSFERRING);
                }
            }  
        }

        // Имя из листинга должно быть одним элементом пути внутри локальной папки
        private static bool IsPlainName(string name)
        {
            // Rejects null, empty, the names . and .., and any name that contains a character from
            // GetInvalidFileNameChars. On Windows that set includes both slash characters, so a
            // listed name such as "a/b" is skipped.
            return !string.IsNullOrEmpty(name) && name != "." && name != ".."
                && name.IndexOfAny(Path.GetInvalidFileNameChars()) < 0;
        }

        private void GetBinary1(Stream destStream, string remoteFile, long fileSize)
        {         
            try
            {
                InitGet(remoteFile);
            }
            catch (Exception e)
            {
                Debug.WriteLine(e.Message);
            }

            BinaryWriter binaryWriter = new BinaryWriter(destStream);            
            BinaryReader dataStream = new BinaryReader(GetDataStream());
            int bytesize = 4096;
            Byte[] block = new Byte[bytesize];
            int count;
            long bytecount = 0;
            DateTime st = DateTime.Now;
            TimeSpan ts;

            IOException ioex = null;
            try
            {
                while ((count = dataStream.Read(block, 0, block.Length)) > 0)
                {
                    binaryWriter.Write(block, 0, count);
                    bytecount += count;
                    ts = DateTime.Now - st;
                }
                this.delegateUpdateStatus(this, bytecount, FTPStatus.TRANSFERRING);
                st = DateTime.Now;
            }
            catch (IOException ex)
            {
                ioex = ex;
            }
            catch (Exception e)
            {
                Debug.WriteLine(e);
            }
            finally
            {
                try
                {
                    dataStream.Close();
                    binaryWriter.Close();
                }
                catch (IOException)
                {
                }
            }
            if (ioex != null) throw ioex;


        }



		// ***************************************************************
		// Файл ассинхронного переноса
		private void InitGet(string remoteFile)
		{
			//Validate the direction of the transfer
			data 	     = control.CreateDataSocket(connectMode);

			//Send the serverside transfer command
			string cmdResult = control.SendCommand("RETR " +remoteFile);
			// 125 or 150 means the server has started, or is about to start, sending the file on
			// the data connection.
			string [] validCodes = new string[2];
			validCodes[0] = "125";
			validCodes[1] = "150";
			lastValidReply = control.ValidateReply(cmdResult,validCodes);			
		}
		
		
        // ***************************************************************
        // Acquire a file from the FTP server to a localPath in ASCII
		private void GetASCII(string localPath, string remoteFile, long fileSize)
		{
			// FileMode.Create overwrites any existing local file. The using block closes it if RETR
			// fails.
			using (Stream destStream = new FileStream(localPath, FileMode.Create, FileAccess.Write))
				GetASCII(destStream, remoteFile, fileSize);
		}
		
		
        // ***************************************************************
        // Получить текстовый файл с FTP-сервера на stream  в ASCII
		private void GetASCII(Stream destStream, string remoteFile, long fileSize)
		{
			// RETR must be accepted before GetDataStream, which in ACTIVE mode waits for the
			// server to connect.
			InitGet(remoteFile);

			// Использовать восходящий  resultstream -  
			// Используйте в него для записи байтов потока
			StreamWriter lstream = new StreamWriter(destStream);

			// Lines are read with the decoding of StreamReader and written back with the default
			// encoding of StreamWriter.
			StreamReader read  = new StreamReader(GetDataStream());
            IOException ioex = null;
			string line		   = null;
            long bytecount = 0;
            try
            {
                while ((line = read.ReadLine()) != null)
                {
                    lstream.Write(line, 0, line.Length);
                    // Each line ends with the local Environment.NewLine, so CRLF from the server
                    // becomes the platform line ending, and a final line without one gets one.
                    lstream.WriteLine();
                    bytecount += line.Length + 2;
                    this.delegateUpdateStatus(this, bytecount, FTPStatus.TRANSFERRING);
                }
                this.delegateUpdateStatus(this, bytecount, FTPStatus.COMPLETE);
            }
            catch (IOException e)
            {
                ioex = e;
            }
            finally
            {
                // Closing the writer flushes it and closes destStream, which is the local file.
                lstream.Close();
                //Dont bother to validate transfer
            }

            //Закрыть потоки
            try
            {
                read.Close();
            }
            catch (IOException e)
            {
            }

			// Thrown only after both streams have been closed.
			if(ioex != null) throw ioex;
		}


		// ***************************************************************
		// Удаленный массив байт к локалному файлу, переводит поток 
		// в двоичный. 
		private void GetBinary(string localPath, string remoteFile, long expectedSize)
		{
			// The using block closes the file if RETR fails.
			using (Stream destStream = new FileStream(localPath, FileMode.Create,FileAccess.Write))
                // The field size is passed on, not expectedSize.
                GetBinary(destStream, remoteFile, size);
		}
		
		
		// ***************************************************************
		// Копирует удаленный файл в локальный массив байт 
		// в двоичном. 
		private void GetBinary(Stream destStream, string remoteFile, long fileSize)
		{						
			InitGet(remoteFile);
			BinaryWriter		binaryWriter	= new BinaryWriter(destStream);
            BinaryReader dataStream = new BinaryReader(GetDataStream());
			int				bytesize		= 4096;
			// Reads in 4096-byte blocks until Read returns 0, which happens when the server closes
			// the data connection.
			Byte [] 		block			= new Byte[bytesize];
			int				count;
			long			bytecount		= 0;

            DateTime st = DateTime.Now;
            TimeSpan ts;
			IOException     ioex            = null;
			try
			{
		    while((count = dataStream.Read(block, 0, block.Length))>0){
				binaryWriter.Write(block, 0, count);
				bytecount += count;
                ts = DateTime.Now - st;

                // Progress is reported only when more than 850 milliseconds have passed since the
                // last report, and the clock then restarts. So not every block leads to a callback,
                // but COMPLETE always carries the final count.
                if (ts.TotalMilliseconds > 850)
                {
                    this.delegateUpdateStatus(this, bytecount, FTPStatus.TRANSFERRING);
                    st = DateTime.Now;
                }
			}
            this.delegateUpdateStatus(this, bytecount, FTPStatus.COMPLETE);            
			}
			catch(IOException e){
				// Reports ERROR with the bytes received so far. The rethrow below makes DoGet
				// report ERROR again.
				ioex = e;            
                this.delegateUpdateStatus(this, bytecount, FTPStatus.ERROR);			
            }
			finally
			{
				//Closing all streams
				try{
					dataStream.Close();				
					binaryWriter.Close();
				}
                
				catch(IOException ie){
                }
			}
		
			if(ioex!= null) throw ioex;			
		}		
		// *******************************************************

		// Перегрузка первой директории по умолчанию, не возвращают списки fulldetails
		public string [] Dir()
		{
            // A null dirname sends a bare CWD, and NLST returns names only.
            return Dir(null, false);
		}
		
		
		// **************************************************
		// Перегрузка второй директории по умолчанию
		public string [] Dir(string dirname)
		{
			return Dir(dirname,false);
		}
		

		// **************************************************
		// Вернуть списки каталогов
		public  string [] Dir(string dirname, bool full)
		{
			// Создание Вызов каталога по дополнительному каналу данных
			data 				= control.CreateDataSocket(connectMode);
			
			//Отправить команду LIST
			string cmdString	= @"CWD ";
			// A null or empty name leaves "CWD ", which Trim turns into "CWD".
			if (dirname!=null && dirname!="") cmdString +=dirname;
            cmdString = cmdString.Trim();
            string cmdResult	= control.SendCommand(cmdString);
			// The listing fails unless CWD returns 250, and the server's current folder stays
			// changed afterwards.
			string [] validCodes = {"250"};
			lastValidReply       = control.ValidateReply(cmdResult, validCodes);
			// LIST gives full entries, which GetBinary1 and GetBinary2 need for FTPfileInfo, while
			// NLST gives bare names.
			cmdString			 = full?"LIST":"NLST";
			cmdResult            = control.SendCommand(cmdString);            
			// 550 (not available) is accepted so that an empty or missing folder produces an empty
			// array instead of a failure.
			validCodes			 = new string[] {"125","150","550"};
			lastValidReply       = control.ValidateReply(cmdResult,validCodes);
			string [] rtn		 = new string[]{};
			
			// After 550 no data is read and no end-of-transfer reply is awaited, so the method
			// returns the empty array right away.
			if(!lastValidReply.ReplyCode.Equals("550")){
				//Считайте причину потока
				StreamReader reader	 = new StreamReader(GetDataStream());

				//Прочитайте общий список в ArraList
				ArrayList listing	 = new ArrayList();
				string line			 = null;
				while((line = reader.ReadLine())!=null){
					listing.Add(line);
				}

				//Close the streams
				try{
					reader.Close();
				}catch(IOException e){
					//Nothing can be done at this point
				}
				// Проверить передачу

				validCodes			 = new string[]{"226","250"};
				// Read only after the reader, and with it the data socket, is closed, because the
				// server sends 226 or 250 once the listing has been fully delivered.
				cmdResult            = control.ReadReply();
				lastValidReply       = control.ValidateReply(cmdResult,validCodes);
				// Lines are returned as the server sent them. A listing with no lines gives the
				// same empty array as 550.
				if(listing.Count>0)rtn= (string[])listing.ToArray(typeof(string));
			}
			return rtn;
		}

		
		
		// ***************************************************************
		// Enable/Disable debug responses from FTP-сервера 
		public void DebugResponses(bool on)
		{
			control.DebugResponses(on);
		}

		
		// ***************************************************************
		// Удалить файл с FTP-сервера
		public void Delete(string remoteFile)
		{
            // 250 means the file was deleted.
            string cmdString = control.SendCommand("DELE " + remoteFile);
            lastValidReply = control.ValidateReply(cmdString, "250");

		}

		
		// ***************************************************************
		// Переименовать файл на сервере
		public void Rename(string from, string to)
		{
		    // Renaming takes two steps: RNFR must get 350 (pending further information) before
		    // RNTO is sent, and RNTO must then get 250.
		    string cmdString = control.SendCommand("RNFR "+from);
			lastValidReply   = control.ValidateReply(cmdString, "350");
			cmdString = control.SendCommand("RNTO "+to);
			lastValidReply   = control.ValidateReply(cmdString,"250");
			
		}
		
		
		// ***************************************************************
		// Удалить каталог
		public void Rmdir(string dir)
		{
		  // Both 250 and 257 are accepted as a successful folder removal.
		  string cmdString	= control.SendCommand("RMD "+dir);
		  string [] validc  = new string[2];
		  validc[0]			= "250";
		  validc[1]			= "257";
		  lastValidReply    = control.ValidateReply(cmdString, validc);
		}
		
		
		// *********************************************************
		// Создайте новый каталог
		public void Mkdir(string dir)
		{
            string cmdString = control.SendCommand("MKD " + dir);
            // A reply other than 257 is ignored, along with any exception from checking it. This
            // lets folder uploads go on whether or not MKD succeeded.
            try
            {
                lastValidReply = control.ValidateReply(cmdString, "257");
            }
            catch (Exception e) { }
		}
		
		
		// *********************************************************
		// Переключиться в другой каталог на сервере		
		public void Chdir(string dir)
		{
			// A null dir leaves "CWD " trimmed to "CWD".
			string cmdString = @"CWD " + dir; 
			cmdString = cmdString.Trim();
						string cmdResult	= control.SendCommand(cmdString);
			
			lastValidReply 		= control.ValidateReply(cmdResult, "250");
		}
		
		
		// *********************************************************
		// Время для последней модификации remoteFile
		public DateTime ModTime(string remoteFile)
		{
			string cmdString		   = control.SendCommand("MDTM "+remoteFile);

			lastValidReply 			   = control.ValidateReply(cmdString, "213");
			// ParseExact uses the current culture and fails unless ReplyText is exactly 14 digits
			// in dtFormat, so a reply with fractional seconds makes it throw.
			DateTime dt                = DateTime.ParseExact(lastValidReply.ReplyText,dtFormat,null);
			return dt;	
		}
		
		
		// *********************************************************
		// Текущий каталог на FTP-сервере
		public string Pwd()
		{	
			string cmdString			 = control.SendCommand("PWD");
			
			lastValidReply				 = control.ValidateReply(cmdString, "257");
			string reply				 = lastValidReply.ReplyText;
			// Example: the reply text "/pub" with quotes, followed by "is current directory",
			// returns /pub. If the quotes are missing, or there is only one, the whole reply text
			// is returned.
			int firstQuote               = reply.IndexOf('\"');
			int secondQuote              = reply.LastIndexOf('\"');
			if((firstQuote<0) || (secondQuote<=firstQuote))	return reply;
			return reply.Substring(firstQuote+1,(secondQuote-(firstQuote+1)));
		}
		
		
		// *********************************************************
		// Получить тип операционной системы FTP-сервера
		public string System()
		{            
            // 215 carries the system type in its reply text.
            string cmdString = control.SendCommand("SYST");
            lastValidReply = control.ValidateReply(cmdString, "215");
            return lastValidReply.ReplyText;
		}


        // *********************************************************
        // Отправить команду SITE site на сайте заменив на подключенный  
        // FTP сервером 
        public bool Site(string command)
        {
            string cmdString = control.SendCommand("SITE " + command);
            string[] vc = new string[3];
            vc[0] = "200";
            vc[1] = "202";
            vc[2] = "502";
            // 200 (done), 202 (superfluous) and 502 (not implemented) are all accepted, but only a
            // reply starting with 200 makes the method return true.
            lastValidReply = control.ValidateReply(cmdString, vc);
            if (cmdString.Substring(0, 3).Equals("200"))
                return true;
            else
                return false;
        }
		
		
		// *********************************************************
		// Просмотр HELP команд на сервере.
		public string Help(string command)
		{
			string cmdString = control.SendCommand("HELP "+command);
			string [] vc	 = new string[2];
			vc[0]			 = "211";
			vc[1]			 = "214";
			// 211 and 214 are the help and status reply codes, and their text is returned.
			lastValidReply   = control.ValidateReply(cmdString, vc);
			return lastValidReply.ReplyText;
		}


		// *********************************************************
		// Завершить сеанс с FTP-сервером.
		public void Quit()
		{
			// Any failure in QUIT is only logged. The finally block always logs out and clears
			// control, so a second Quit call does nothing except log.
			try{
			    string cmdString = control.SendCommand("QUIT");
				string [] vc	 = new string[2];
				vc[0]			 = "221";
				vc[1]			 = "226";	
				lastValidReply   = control.ValidateReply(cmdString, vc);	
			}catch(Exception e){
				Debug.WriteLine("Quit failed: "+e.Message);
			}
			finally{
				if(control!=null) control.Logout();		
				control = null;
			}
		}


        // *********************************************************
        // Не Операция - используемые для тайм-аута на FTP-сервера
        public void NoOp()
        {
            // Expects 200. The session state is left unchanged.
            string cmdString = control.SendCommand("NOOP");
            lastValidReply = control.ValidateReply(cmdString, "200");                    
        }
																	

        public void GetRemoteFile()
        {
            // startTime is recorded before the thread starts, so elapsed time includes the login.
            startTime = DateTime.Now;
            // The caller returns straight away. Results arrive only through delegateUpdateStatus
            // and the reply callback.
            ThreadStart th = new ThreadStart(DoGet);
          //Создание потока  
            thread = new Thread(th);
            //Установить как фоновой
            thread.IsBackground = true;
            //Старт  метода Запрос 
            thread.Start();
        }


        private void DoGet()
        {
            // Login, Get and Quit all run on this one worker thread, in that order, over one
            // control connection.
            try
            {
                currentstatus = "downloading";
                Login(user, password);
                Get();
            }
            catch (Exception ee)
            {
                Debug.WriteLine("Get failed: " + ee.Message);
                // Any failure, including login, is counted in Retries and reported as ERROR with 0
                // bytes. A ThreadAbortException is caught here as well, but the runtime rethrows
                // it at the end of the catch, so Quit is not reached after Abort or KIll.
                Retries = Retries + 1;
                this.delegateUpdateStatus(this, 0L, FTPStatus.ERROR);
            }
            // Reached after success or after an ordinary failure, so the session is closed in both
            // cases.
            Quit();
        }

        public void PutRemoteFile()
        {
            startTime = DateTime.Now;
            ThreadStart th = new ThreadStart(DoPut);
            //Создание потока  
            thread = new Thread(th);
            // The thread is named after the local path so the upload's worker can be told apart
            // from others.
            thread.Name = localPath;
            //Установить как фоновой
            thread.IsBackground = true;
            
            //Старт  метода Запрос 
            
            thread.Start();
        }


        /// <summary>
        /// Mirrors DoGet for uploads: login, Put, and always Quit unless the thread is aborted.
        /// </summary>
        public void DoPut()
        {
            try
            {
                currentstatus = "uploading";
                Login(user, password);
                Put();
            }
            catch (Exception ee)
            {
                Debug.WriteLine("Put failed: " + ee.Message);
                Retries = Retries + 1;
                this.delegateUpdateStatus(this, 0L, FTPStatus.ERROR);
            }
            Quit();
        }

        public System.Threading.ThreadState ThreadState()
        {
            // Throws if no transfer thread has been started yet.
            return thread.ThreadState;


        }

        public void pause()
        {
            currentstatus = "pause";
            // Suspend freezes the worker wherever it is, so the control and data sockets stay open
            // until Resume.
            thread.Suspend();
        }

        public void KIll()
        {
            currentstatus = "abort";
            ThreadStart th = new ThreadStart(Quit);
            Thread t = new Thread(th);
            // Thread.Abort raises ThreadStateException on a suspended thread.
            try
            {
                thread.Abort();
            }
            catch (Exception)
            {
                // After a failed first abort, the thread is resumed and then aborted, so a paused
                // job can still be killed.
                thread.Resume();
                thread.Abort();
            }
            // The aborted worker never reaches its own Quit, so this thread closes the session.
            t.Start();
        }
        public void Resume()
        {
            currentstatus = "resume";
            // Continues a thread frozen by pause.
            thread.Resume();
        }

        /// <summary>
        /// Stops the job and closes the session. Every exception is swallowed, so this always
        /// returns normally.
        /// </summary>
        public void Abort()
        {
            try
            {
                string temp = "";
                currentstatus = "abort";
                // The worker is stopped before the control connection is read or written, so it
                // cannot read or write on it at the same time.
                thread.Abort();
                // Shutting down the data socket then ends the transfer on the server side, and
                // the reply read next takes up the server's answer to that broken transfer. A
                // socket that cannot be shut down (already closed, or listening in ACTIVE mode)
                // leaves any such reply to ABOR.
                if (data != null)
                {
                    try
                    {
                        data.Shutdown(SocketShutdown.Both);
                        temp = control.ReadReply();
                    }
                    catch (Exception e)
                    {
                    }
                }
                if (control != null)
                {
                    try
                    {
                        // ABOR may get 225, 226 or 426 (transfer aborted), and QUIT is then sent
                        // with 426 still allowed.
                        temp = control.SendCommand("ABOR");
                        lastValidReply = control.ValidateReply(temp, new string[] { "225", "226", "426" });
                        temp = control.SendCommand("QUIT");
                        lastValidReply = control.ValidateReply(temp, new string[] { "221", "226", "426" });
                    }
                    catch (FTPException e)
                    {
                    }
                    finally
                    {
                        // Always runs, even if ABOR or QUIT fails, so control ends as null, and
                        // later calls that use it will fail until the next Login.
                        control.Logout();
                        control = null;
                    }
                }
            }
            catch (Exception e)
            {
            }
        }


    }
}
