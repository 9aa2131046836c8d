/*
 * One entry of a LIST reply, parsed from the Unix-style line ("drwxr-xr-x 2 user group 4096 Dec 18
 * 03:15 name") or the Windows-style line ("12-18-26  03:15AM  <DIR>  name") that servers send.
 */
using System;
using System.Globalization;
using System.Text.RegularExpressions;

namespace myFtp
{
    /// <summary>
    /// Each instance holds one listing entry. The constructor tries the Unix pattern first, then
    /// the Windows pattern, and throws when neither matches. Path is kept exactly as given; only
    /// FullName joins it with the name.
    /// </summary>
    public class FTPfileInfo
    {
        public enum DirectoryEntryTypes
        {
            File = 0,
            Directory
        }

        /// <summary>
        /// Fields in order: a type letter, at least nine permission characters (more are allowed),
        /// link count, owner, group, size, then a date. The date is a month, day, and either a time
        /// or a four-digit year. One whitespace character follows, and the rest of the line is the
        /// name, so names with spaces stay whole: the test's line gives size 77 and name "a b.txt".
        /// </summary>
        private static Regex unixLine = new Regex(
            @"^(?<type>[-dlbcps])\S{9}\S*\s+\d+\s+\S+\s+\S+\s+(?<size>\d+)\s+(?<date>\w{3}\s+\d{1,2}\s+(\d{1,2}:\d{2}|\d{4}))\s(?<name>.+)$");
        /// <summary>
        /// The date is two-digit month, day and year (or a four-digit year) with an AM/PM time.
        /// Then comes either the literal &lt;DIR&gt; or a run of digits captured as size, and the
        /// rest of the line is the name.
        /// </summary>
        private static Regex windowsLine = new Regex(
            @"^(?<date>\d{2}-\d{2}-\d{2,4}\s+\d{1,2}:\d{2}\s*[AaPp][Mm])\s+(?<dir><DIR>|(?<size>\d+))\s+(?<name>.+)$");

        private string filename;
        private string path;
        private long size;
        private DateTime fileDateTime;
        private DirectoryEntryTypes fileType;

        public FTPfileInfo(string line, string path)
        {
            this.path = path;
            Match m = unixLine.Match(line);
            if (m.Success)
            {
                // Only 'd' makes a Directory. Every other type letter, including 'l', 'b', 'c',
                // 'p' and 's', is reported as File.
                fileType = m.Groups["type"].Value == "d" ? DirectoryEntryTypes.Directory : DirectoryEntryTypes.File;
                size = long.Parse(m.Groups["size"].Value);
                filename = m.Groups["name"].Value;
                // A symbolic link's name field reads "name -> target". Only the part before the
                // arrow is kept.
                if (m.Groups["type"].Value == "l" && filename.Contains(" -> "))
                    filename = filename.Substring(0, filename.IndexOf(" -> "));
                fileDateTime = ParseUnixDate(m.Groups["date"].Value);
                return;
            }
            m = windowsLine.Match(line);
            if (m.Success)
            {
                // A <DIR> line has no size digits, so size stays 0 for directories.
                fileType = m.Groups["dir"].Value == "<DIR>" ? DirectoryEntryTypes.Directory : DirectoryEntryTypes.File;
                if (fileType == DirectoryEntryTypes.File)
                    size = long.Parse(m.Groups["size"].Value);
                filename = m.Groups["name"].Value;
                // Runs of whitespace become one space before matching. If no format fits,
                // TryParseExact leaves fileDateTime at DateTime.MinValue.
                DateTime.TryParseExact(Regex.Replace(m.Groups["date"].Value, @"\s+", " "),
                    new string[] { "MM-dd-yy hh:mmtt", "MM-dd-yyyy hh:mmtt", "MM-dd-yy h:mmtt", "MM-dd-yy hh:mm tt" },
                    CultureInfo.InvariantCulture, DateTimeStyles.None, out fileDateTime);
                return;
            }
            throw new ArgumentException("Unrecognised directory listing line: " + line);
        }

        // "Dec 18 03:15" is this year's (or last year's, when that would lie in the future),
        // "Dec 18 2025" names its year.
        private static DateTime ParseUnixDate(string text)
        {
            // This turns a padded day such as "Mar  4" into "Mar 4", so the single-space formats
            // below can match.
            text = Regex.Replace(text, @"\s+", " ");
            DateTime result;
            if (text.Contains(":"))
            {
                DateTime.TryParseExact(text + " " + DateTime.Now.Year, "MMM d HH:mm yyyy",
                    CultureInfo.InvariantCulture, DateTimeStyles.None, out result);
                // If the entry, read as this year, would fall more than a day ahead of now, it
                // belongs to the previous year.
                if (result > DateTime.Now.AddDays(1))
                    result = result.AddYears(-1);
            }
            else
            {
                // If the text does not match the format, result is DateTime.MinValue.
                DateTime.TryParseExact(text, "MMM d yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out result);
            }
            return result;
        }

        public string Filename
        {
            get { return filename; }
        }

        public string FullName
        {
            // Trailing slashes are stripped from path first. So "/pub" gives "/pub/My Folder", and
            // a path of "/" gives "/" plus the name rather than a double slash.
            get { return path.TrimEnd('/') + "/" + filename; }
        }

        /// <summary>The file name without its extension.</summary>
        public string NameOnly
        {
            get
            {
                int dot = filename.LastIndexOf('.');
                // dot > 0 keeps a name that starts with its only dot, such as ".profile", whole. A
                // name with no dot is also returned whole, and "report.tar.gz" loses only ".gz".
                return dot > 0 ? filename.Substring(0, dot) : filename;
            }
        }

        public string Path
        {
            get { return path; }
        }

        public long Size
        {
            get { return size; }
        }

        public DateTime FileDateTime
        {
            get { return fileDateTime; }
        }

        public DirectoryEntryTypes FileType
        {
            get { return fileType; }
        }
    }
}
