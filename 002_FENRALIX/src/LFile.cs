/*
 * Keeps licence data as "key=value" lines in a file whose last line is a keyed hash of the other
 * lines, and assigning a name opens it. Opening clears the old state, checks the hash and loads
 * the pairs. It may then stamp a trial end date and the last-used time before writing the file
 * back. Getters read the in-memory dictionary and fall back to 0, empty or DateTime.MinValue,
 * while setters change the dictionary and rewrite the whole file with a new hash, but only while
 * it is open. LFPassword, EZTrial and UseLastUsedTime must be set before LFName, because Open
 * reads them.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;

namespace FENRALIX
{
    /// <summary>
    /// TCode raises this with false right after it makes the licence full.
    /// </summary>
    public delegate void StatusChangedEventHandler(bool startup);

    /// <summary>
    /// The FENRALIX licence-file control: reads and writes one licence file of "kind:index=value"
    /// lines (N number, C text, D date, M expire mode) closed by "MAC=" and an HMAC-SHA256 of the
    /// lines keyed with LFPassword. Setting LFName opens the file.
    /// </summary>
    public class LFile : Control
    {
        /// <summary>
        /// Dates are written and parsed with this exact invariant format, so fractions of a second
        /// are dropped when saved.
        /// </summary>
        const string DateFmt = "yyyy-MM-dd HH:mm:ss";
        /// <summary>
        /// Holds the whole licence while it is open, keyed like "N:5" with the raw text as the
        /// value.
        /// </summary>
        readonly Dictionary<string, string> vars = new Dictionary<string, string>();
        string path, lfName;

        public event StatusChangedEventHandler StatusChanged;

        public short CPAlgorithm { get; set; }
        public string CPAlgorithmDrive { get; set; }
        public string DateFormat { get; set; }
        public bool EZTrial { get; set; }
        public SKLFOPENFLAGS LFOpenFlags { get; set; }
        public string LFPassword { get; set; }
        public SKLFTYPES LFType { get; set; }
        public string SemPath { get; set; }
        public string SemPrefix { get; set; }
        public SKSEMTYPES SemType { get; set; }
        public short TCRegKey2Seed { get; set; }
        public int TCSeed { get; set; }
        public bool UseEZTrigger { get; set; }
        public bool UseLastUsedTime { get; set; }

        public bool IsLFOpen { get; private set; }
        public bool IsClockTurnedBack { get; private set; }
        public int TCSessionCode { get; private set; }

        /// <summary>Opens the file (relative names are found in the program's folder).</summary>
        public string LFName
        {
            get { return lfName; }
            // Open runs on every assignment, even of the same name, so the file is read again and
            // a new session code is issued.
            set { lfName = value; Open(); }
        }

        void Open()
        {
            vars.Clear();
            // These are reset first so that a failed open keeps nothing from a previous file.
            IsLFOpen = IsClockTurnedBack = false;
            // Path.Combine returns the second part as it is when it is absolute, so full paths
            // such as the tests' temp files skip the program folder.
            path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lfName ?? "");
            if (!File.Exists(path)) return;
            // Trimming '\r' lets CRLF files hash the same as LF files, and because blank lines are
            // dropped they are not covered by the hash.
            var lines = File.ReadAllText(path).Split('\n').Select(l => l.TrimEnd('\r')).Where(l => l != "").ToList();
            // A file with no lines, or whose last line is not the hash, stays closed.
            if (lines.Count == 0 || !lines[lines.Count - 1].StartsWith("MAC=")) return;
            string mac = lines[lines.Count - 1].Substring(4);
            lines.RemoveAt(lines.Count - 1);
            // This is an ordinal comparison against upper-case hex, so a lower-case hash in the
            // file is refused.
            if (mac != Mac(lines)) return;
            foreach (var l in lines)
            {
                // The line is split at the first '=', so values may contain '='. Lines without a
                // key are skipped, and a repeated key keeps its last value.
                int i = l.IndexOf('=');
                if (i > 0) vars[l.Substring(0, i)] = l.Substring(i + 1);
            }
            IsLFOpen = true;
            // This is a six-digit number from 100000 to 999999, and TCode accepts it only for this
            // open.
            TCSessionCode = new Random().Next(100000, 1000000);
            DateTime now = DateTime.Now;
            int days = GetVarNum(SKGETVARNUM.SK_VAR_EZTRIAL_DAYS_TO_RUN);
            // The end date is set only once: with 30 trial days and no hard date yet, it becomes
            // today plus 30 and DaysLeft reads 30. Later opens find the key already there and
            // leave it alone.
            if (EZTrial && !vars.ContainsKey(Key('D', (int)SKGETVARDATE.SK_VAR_EXP_DATE_HARD)) && days > 0)
                PutDate(SKGETVARDATE.SK_VAR_EXP_DATE_HARD, now.Date.AddDays(days));
            if (UseLastUsedTime)
            {
                // The date part of one entry is joined with the time of day of the other. If
                // neither is stored the result is MinValue, so the first open never counts as
                // turned back.
                DateTime last = GetVarDate(SKGETVARDATE.SK_VAR_LAST_DATE).Date + GetVarDate(SKGETVARDATE.SK_VAR_LAST_TIME).TimeOfDay;
                IsClockTurnedBack = now < last;
                // When the clock is behind, the stored later time is kept so it stays the point of
                // comparison.
                if (!IsClockTurnedBack)
                {
                    PutDate(SKGETVARDATE.SK_VAR_LAST_DATE, now.Date);
                    PutDate(SKGETVARDATE.SK_VAR_LAST_TIME, now);
                }
            }
            // The file is rewritten on every successful open, in sorted key order, even when
            // nothing changed.
            Save();
        }

        static string Key(char kind, int index) { return kind + ":" + index; }

        string Mac(IEnumerable<string> lines)
        {
            // The hashed text is the lines joined with "\n" plus a final "\n", which is exactly
            // what Save writes before "MAC=", so saving and opening agree on the hash.
            using (var h = new HMACSHA256(Encoding.UTF8.GetBytes(LFPassword ?? "")))
                return BitConverter.ToString(h.ComputeHash(Encoding.UTF8.GetBytes(string.Join("\n", lines) + "\n"))).Replace("-", "");
        }

        string Get(char kind, int index)
        {
            string v;
            return vars.TryGetValue(Key(kind, index), out v) ? v : "";
        }

        void Put(char kind, int index, string value)
        {
            // Writes are dropped while closed, and Save then does nothing as well.
            if (IsLFOpen) vars[Key(kind, index)] = value;
        }

        void Save()
        {
            if (!IsLFOpen) return;
            // Ordinal sorting gives the same line order on every save, and that same list is both
            // written and hashed.
            var lines = vars.OrderBy(v => v.Key, StringComparer.Ordinal).Select(v => v.Key + "=" + v.Value).ToList();
            File.WriteAllText(path, string.Join("\n", lines) + "\nMAC=" + Mac(lines) + "\n");
        }

        public int GetVarNum(SKGETVARNUM index)
        {
            int n;
            // A missing or non-numeric value reads as 0, which cannot be told apart from a stored
            // 0.
            return int.TryParse(Get('N', (int)index), NumberStyles.Integer, CultureInfo.InvariantCulture, out n) ? n : 0;
        }

        public void SetVarNum(SKGETVARNUM index, int value)
        {
            Put('N', (int)index, value.ToString(CultureInfo.InvariantCulture));
            Save();
        }

        public string GetVarChar(SKGETVARCHAR index) { return Get('C', (int)index); }

        public void SetVarChar(SKGETVARCHAR index, string value)
        {
            // A null value is stored as empty, which reads the same as a missing entry.
            Put('C', (int)index, value ?? "");
            Save();
        }

        /// <summary>A missing date is DateTime.MinValue.</summary>
        public DateTime GetVarDate(SKGETVARDATE index)
        {
            DateTime d;
            return DateTime.TryParseExact(Get('D', (int)index), DateFmt, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : DateTime.MinValue;
        }

        public void SetVarDate(SKGETVARDATE index, DateTime value)
        {
            PutDate(index, value);
            Save();
        }

        /// <summary>
        /// Open uses this to make several changes without saving after each one.
        /// </summary>
        void PutDate(SKGETVARDATE index, DateTime value)
        {
            Put('D', (int)index, value.ToString(DateFmt, CultureInfo.InvariantCulture));
        }

        /// <summary>"N" full, "D" disabled, any other letter a trial. Only TCode can make a licence full.</summary>
        public string ExpireMode
        {
            get { return Get('M', 0); }
            set
            {
                // Assigning "N" is ignored without error.
                if (value == "N") return;
                Put('M', 0, value ?? "");
                Save();
            }
        }

        /// <summary>
        /// A missing mode reads as empty, so it counts as a demo.
        /// </summary>
        public bool IsDemo { get { return ExpireMode != "N"; } }

        public bool IsExpired
        {
            // With a hard date of day X, a demo is still valid on X and expired on X+1. A demo
            // with no hard date reads MinValue and is already expired.
            get { return ExpireMode == "D" || (IsDemo && DateTime.Today > GetVarDate(SKGETVARDATE.SK_VAR_EXP_DATE_HARD).Date); }
        }

        public int DaysLeft
        {
            // A missing or past date gives a negative span, which is clamped to 0, and the expiry
            // day itself also shows 0.
            get { return Math.Max(0, (GetVarDate(SKGETVARDATE.SK_VAR_EXP_DATE_HARD).Date - DateTime.Today).Days); }
        }

        public int InstallCount { get { return GetVarNum(SKGETVARNUM.SK_VAR_INSTALL_COUNT); } }
        public int InstallsAllowed { get { return GetVarNum(SKGETVARNUM.SK_VAR_INSTALL_LIMIT); } }

        /// <summary>Removes authorized computer entry <paramref name="index"/>, or all for -1; 0 on success.</summary>
        public int CPDelete(int index)
        {
            // Only a count is stored. With n = 3, index 1 lowers it to 2 and -1 sets it to 0. A
            // closed file reads 0, so any index other than -1 fails.
            int n = GetVarNum(SKGETVARNUM.SK_VAR_AUTHORIZED_COMPS);
            if (!IsLFOpen || index < -1 || index >= n) return 1;
            SetVarNum(SKGETVARNUM.SK_VAR_AUTHORIZED_COMPS, index == -1 ? 0 : n - 1);
            return 0;
        }

        /// <summary>This computer's number, from the machine name and CPAlgorithm.</summary>
        public int CPCompNo
        {
            get
            {
                using (var s = SHA256.Create())
                    return BitConverter.ToInt32(s.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName + "|" + CPAlgorithm + "|" + CPAlgorithmDrive)), 0) & 0x7FFFFFFF;
            }
        }

        /// <summary>
        /// Checks the two registration codes against TCSeed, TCRegKey2Seed, this open's session code
        /// and this computer's number. Codes that check out for trigger 31 make the licence full and
        /// return 31; anything else returns 0 and changes nothing.
        /// </summary>
        public int TCode(int code1, int code2, int session, int compNo, int flags)
        {
            // Codes are tied to this open's session code and this computer's number, so opening
            // again invalidates them.
            if (!IsLFOpen || session != TCSessionCode || compNo != CPCompNo) return 0;
            byte[] h;
            using (var m = new HMACSHA256(Encoding.UTF8.GetBytes(TCSeed + "|" + TCRegKey2Seed)))
                h = m.ComputeHash(Encoding.UTF8.GetBytes(session + "|" + compNo + "|31"));
            // code1 comes from hash bytes 0–3 and code2 from bytes 4–7, each made non-negative the
            // same way as CPCompNo.
            if (code1 != (BitConverter.ToInt32(h, 0) & 0x7FFFFFFF) || code2 != (BitConverter.ToInt32(h, 4) & 0x7FFFFFFF)) return 0;
            // This writes directly because the ExpireMode setter refuses "N".
            Put('M', 0, "N");
            Save();
            if (StatusChanged != null) StatusChanged(false);
            return 31;
        }

        /// <summary>Opens the address in the user's browser; non-zero on failure.</summary>
        public int GotoURL(int flags1, int flags2, string url)
        {
            // Any exception from Process.Start is reported as 1.
            try { Process.Start(url); return 0; }
            catch { return 1; }
        }
    }
}
