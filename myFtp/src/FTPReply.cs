/*
 * One reply of the FTP server, split into its three-digit code and the text after it.
 */
namespace myFtp
{
    public class FTPReply
    {
        private string replyCode;
        private string replyText;

        public FTPReply(string replyCode, string replyText)
        {
            this.replyCode = replyCode;
            this.replyText = replyText;
        }

        public string ReplyCode
        {
            get { return replyCode; }
        }

        public string ReplyText
        {
            get { return replyText; }
        }
    }
}
