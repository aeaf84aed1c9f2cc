// Stand-in for the licence-file component FENRALIX.LFile, which can't be had. It keeps only the
// members myLFLib.LF and LFileSerializer use. The numbered user strings and user numbers are kept
// in the licence file named by LFName, one per line: "S<n>=<text>" or "N<n>=<number>" (text
// URL-escaped); an empty file is a valid licence file holding nothing. Only a file that exists is
// opened; none is ever made here. Like a licence server it always refuses: NDecrypt gives -1.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Globalization;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace FENRALIX
{
    [Designer("FENRALIX.LFileDesigner, FENRALIX.Design")]
    [DesignerSerializer("FENRALIX.LFileSerializer, FENRALIX.Design", "System.ComponentModel.Design.Serialization.CodeDomSerializer, System.Design")]
    public class LFile : Control
    {
        public delegate void __Delegate_StatusChanged(bool startup);
        public delegate void __Delegate_Trigger(int event_num, int event_data);
        public delegate void __Delegate_Error();

        public event __Delegate_StatusChanged StatusChanged;
        public event __Delegate_Trigger Trigger;
        public event __Delegate_Error Error;

        private string m_name = "";
        private bool m_open;
        private readonly Dictionary<string, string> m_values = new Dictionary<string, string>();
        private readonly int m_sessionCode = new Random().Next(100000000, int.MaxValue);

        public bool EZTrial { get; set; }
        public int LFOpenFlags { get; set; }
        public bool UseEZTrigger { get; set; }
        public string LFPassword { get; set; }
        public int StatusChkInterval { get; set; }
        public int CPAlgorithm { get; set; }

        /// <summary>Setting the name opens that file if it exists; IsLFOpen tells whether it did.</summary>
        public string LFName
        {
            get { return m_name; }
            set
            {
                m_name = value;
                m_open = false;
                m_values.Clear();
                if (File.Exists(m_name))
                {
                    foreach (string line in File.ReadAllLines(m_name))
                    {
                        int eq = line.IndexOf('=');
                        if (eq > 0)
                            m_values[line.Substring(0, eq)] = Uri.UnescapeDataString(line.Substring(eq + 1));
                    }
                    m_open = true;
                    if (StatusChanged != null) StatusChanged(true);
                }
                else if (Error != null)
                    Error();
            }
        }

        public bool IsLFOpen { get { return m_open; } }

        /// <summary>Date of this use of the file: today.</summary>
        public string LastUsedDate { get { return DateTime.Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); } }

        /// <summary>Computer number, the same on every run on one machine.</summary>
        public int CPCompNo
        {
            get
            {
                uint hash = 2166136261;
                foreach (char c in Environment.MachineName.ToUpperInvariant())
                    hash = unchecked((hash ^ c) * 16777619);
                return (int)(hash % 900000000) + 100000000;
            }
        }

        /// <summary>Session code: a nine- or ten-digit number drawn once for each component.</summary>
        public int TCSessionCode { get { return m_sessionCode; } }

        public string GetUserString(int number)
        {
            string value;
            return m_values.TryGetValue("S" + number, out value) ? value : "";
        }

        public void SetUserString(int number, string value)
        {
            if (!m_open)
                throw new InvalidOperationException("No licence file is open.");
            m_values["S" + number] = value ?? "";
            StringBuilder text = new StringBuilder();
            foreach (KeyValuePair<string, string> entry in m_values)
                text.Append(entry.Key).Append('=').Append(Uri.EscapeDataString(entry.Value)).Append('\n');
            File.WriteAllText(m_name, text.ToString());
        }

        public int GetUserNumber(int number)
        {
            string value;
            int result;
            return m_values.TryGetValue("N" + number, out value) && int.TryParse(value, out result) ? result : 0;
        }

        /// <summary>Scrambles a number with a key; only the licence issuer can turn it back.</summary>
        public int NEncrypt(int number, int key)
        {
            return unchecked(number * 7919 ^ key) & int.MaxValue;
        }

        /// <summary>Refuses, as a licence server would: nothing decrypts here.</summary>
        public int NDecrypt(int number, int key)
        {
            return -1;
        }
    }
}
