/*
 * The control connection of one FTP session: sends commands, reads the server's replies (single
 * or multi-line), checks their codes and opens data sockets in PASV or ACTIVE mode.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace myFtp
{
    public class FTPControlSocket
    {
        private TcpClient client;
        private StreamReader reader;
        private StreamWriter writer;
        private StreamWriter log;
        private UpdateReply update;
        private bool debugResponses = false;

        /// <summary>
        /// Connects to host:port and reads the server's greeting, which must be 220.
        /// </summary>
        public FTPControlSocket(string host, int port, StreamWriter log, int timeout, UpdateReply update)
        {
            this.log = log;
            this.update = update;
            client = new TcpClient(host, port);
            Timeout = timeout;
            NetworkStream stream = client.GetStream();
            reader = new StreamReader(stream, new UTF8Encoding(false));
            writer = new StreamWriter(stream, new UTF8Encoding(false));
            writer.NewLine = "\r\n";
            ValidateReply(ReadReply(), "220");
        }

        /// <summary>Milliseconds that a send or receive may wait; 0 waits for ever.</summary>
        public int Timeout
        {
            set
            {
                client.ReceiveTimeout = value;
                client.SendTimeout = value;
            }
        }

        public StreamWriter LogStream
        {
            set { log = value; }
        }

        /// <summary>When on, every command and reply is written to the log and every reply is
        /// handed to the UpdateReply callback.</summary>
        public void DebugResponses(bool on)
        {
            debugResponses = on;
        }

        public string SendCommand(string command)
        {
            if (debugResponses && log != null)
            {
                log.WriteLine("---> " + (command.StartsWith("PASS ") ? "PASS ********" : command));
                log.Flush();
            }
            writer.WriteLine(command);
            writer.Flush();
            return ReadReply();
        }

        /// <summary>
        /// Reads one reply. A multi-line reply ("123-" ... "123 text") is returned whole, its
        /// lines joined by newlines, so that it starts with its code.
        /// </summary>
        public string ReadReply()
        {
            string line = reader.ReadLine();
            if (line == null)
                throw new IOException("The server closed the control connection");
            StringBuilder reply = new StringBuilder(line);
            if (line.Length > 3 && line[3] == '-')
            {
                string end = line.Substring(0, 3) + " ";
                do
                {
                    line = reader.ReadLine();
                    if (line == null)
                        throw new IOException("The server closed the control connection");
                    reply.Append("\n").Append(line);
                } while (!line.StartsWith(end));
            }
            string text = reply.ToString();
            if (debugResponses)
            {
                if (log != null)
                {
                    log.WriteLine(text);
                    log.Flush();
                }
                if (update != null)
                    update(text);
            }
            return text;
        }

        public FTPReply ValidateReply(string reply, string expectedReplyCode)
        {
            return ValidateReply(reply, new string[] { expectedReplyCode });
        }

        /// <summary>Throws FTPException unless the reply's code is one of the codes given.</summary>
        public FTPReply ValidateReply(string reply, string[] expectedReplyCodes)
        {
            if (reply == null || reply.Length < 3)
                throw new FTPException("Short reply received: " + reply);
            string code = reply.Substring(0, 3);
            string text = reply.Length > 4 ? reply.Substring(4) : "";
            foreach (string expected in expectedReplyCodes)
            {
                if (code == expected)
                    return new FTPReply(code, text);
            }
            throw new FTPException(reply);
        }

        /// <summary>
        /// PASV: asks the server for its data port and returns a socket connected to it. ACTIVE:
        /// returns a socket listening on this side, announced to the server with PORT.
        /// </summary>
        public Socket CreateDataSocket(FTPConnectMode mode)
        {
            if (mode == FTPConnectMode.ACTIVE)
            {
                IPAddress local = ((IPEndPoint)client.Client.LocalEndPoint).Address;
                Socket listener = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
                listener.Bind(new IPEndPoint(local, 0));
                listener.Listen(1);
                int port = ((IPEndPoint)listener.LocalEndPoint).Port;
                string address = local.ToString().Replace('.', ',');
                ValidateReply(SendCommand("PORT " + address + "," + (port / 256) + "," + (port % 256)), "200");
                return listener;
            }
            FTPReply pasv = ValidateReply(SendCommand("PASV"), "227");
            string text = pasv.ReplyText;
            int start = text.IndexOf('(');
            int end = text.IndexOf(')', start + 1);
            string[] parts = text.Substring(start + 1, end - start - 1).Split(',');
            string host = string.Join(".", parts, 0, 4);
            int dataPort = int.Parse(parts[4].Trim()) * 256 + int.Parse(parts[5].Trim());
            Socket data = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
            data.Connect(new IPEndPoint(IPAddress.Parse(host.Trim()), dataPort));
            return data;
        }

        public void Logout()
        {
            if (log != null)
                log.Flush();
            client.Close();
        }
    }
}
