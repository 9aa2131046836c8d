/*
 * Whole-file FTP operations on the given port (21 if none is given) through FtpWebRequest, one
 * request per call, logged in with the user and password given. FTPItem's folder transfers send
 * each file through one of these.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;

namespace myFtp
{
    public class FTPclient
    {
        private string hostname;
        private string username;
        private string password;
        private int port;

        public FTPclient(string hostname, string username, string password, int port = 21)
        {
            this.hostname = hostname;
            this.username = username;
            this.password = password;
            this.port = port;
        }

        private FtpWebRequest GetRequest(string path, string method)
        {
            FtpWebRequest request = (FtpWebRequest)WebRequest.Create("ftp://" + hostname + ":" + port + "/" + path.TrimStart('/'));
            request.Credentials = new NetworkCredential(username, password);
            request.Method = method;
            request.UseBinary = true;
            request.KeepAlive = false;
            return request;
        }

        public void Upload(FileInfo fi, string targetFilename)
        {
            FtpWebRequest request = GetRequest(targetFilename, WebRequestMethods.Ftp.UploadFile);
            request.ContentLength = fi.Length;
            using (FileStream source = fi.OpenRead())
            using (Stream target = request.GetRequestStream())
            {
                source.CopyTo(target);
            }
            request.GetResponse().Close();
        }

        /// <summary>Throws when targetFilename exists and permitOverwrite is false.</summary>
        public void Download(string sourceFilename, string targetFilename, bool permitOverwrite)
        {
            if (!permitOverwrite && File.Exists(targetFilename))
                throw new ApplicationException("Target file already exists: " + targetFilename);
            FtpWebRequest request = GetRequest(sourceFilename, WebRequestMethods.Ftp.DownloadFile);
            using (FtpWebResponse response = (FtpWebResponse)request.GetResponse())
            using (Stream source = response.GetResponseStream())
            using (FileStream target = new FileStream(targetFilename, FileMode.Create, FileAccess.Write))
            {
                source.CopyTo(target);
            }
        }

        /// <summary>True when the file is listed in its folder, false when it is not (or the folder answers 550).</summary>
        public bool FtpFileExists(string filename)
        {
            try
            {
                return FileEntry(filename) != null;
            }
            catch (WebException ex)
            {
                FtpWebResponse response = ex.Response as FtpWebResponse;
                if (response != null && response.StatusCode == FtpStatusCode.ActionNotTakenFileUnavailable)
                    return false;
                throw;
            }
        }

        public long GetFileSize(string filename)
        {
            FTPfileInfo file = FileEntry(filename);
            if (file == null)
                throw new FileNotFoundException("No such file on the server", filename);
            return file.Size;
        }

        /// <summary>
        /// The file's entry in its folder's listing, or null. Mono's FtpWebRequest sends SIZE without
        /// switching to binary, and servers may refuse SIZE in ASCII mode (pyftpdlib does).
        /// </summary>
        private FTPfileInfo FileEntry(string filename)
        {
            int slash = filename.LastIndexOf('/');
            foreach (FTPfileInfo info in ListDirectoryDetail(slash > 0 ? filename.Substring(0, slash) : "/"))
                if (info.Filename == filename.Substring(slash + 1) && info.FileType == FTPfileInfo.DirectoryEntryTypes.File)
                    return info;
            return null;
        }

        /// <summary>The entries of the folder, without "." and "..".</summary>
        public List<FTPfileInfo> ListDirectoryDetail(string directory)
        {
            List<FTPfileInfo> result = new List<FTPfileInfo>();
            FtpWebRequest request = GetRequest(directory.TrimEnd('/') + "/", WebRequestMethods.Ftp.ListDirectoryDetails);
            using (FtpWebResponse response = (FtpWebResponse)request.GetResponse())
            using (StreamReader reader = new StreamReader(response.GetResponseStream()))
            {
                string line;
                while ((line = reader.ReadLine()) != null)
                {
                    if (line.StartsWith("total "))
                        continue;
                    FTPfileInfo info = new FTPfileInfo(line, directory);
                    if (info.Filename != "." && info.Filename != "..")
                        result.Add(info);
                }
            }
            return result;
        }
    }
}
