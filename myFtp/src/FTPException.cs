/*
 * Thrown when the server answers with a reply code that the command does not accept.
 */
using System;

namespace myFtp
{
    public class FTPException : Exception
    {
        public FTPException(string message) : base(message)
        {
        }
    }
}
