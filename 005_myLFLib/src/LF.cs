/*
 * Manages a license file held in one FENRALIX.LFile instance in m_lfile, and one of the
 * Establish...Link methods must create and configure it before any public method other than test
 * is called. User string 1 holds either a start date written by SetDemo or the marker "Full"
 * written by doAuthorize, and DaysLeft and isDemoExpired compare it with LastUsedDate. doAuthorize
 * checks codes with NDecrypt keyed by CPCompNo, then stores the company number, facility limit and
 * an optional extra number in user strings 2 to 4. SiteCodeValidator checks an 11-character site
 * code against a table-driven CRC before SetSiteInfo stores the code and name in user strings 5
 * and 6.
 */
using System;
using System.ComponentModel;
using System.Text;
using FENRALIX;

namespace myLFLib
{
    public class LF 
    {
        #region "Variables"
        /// <summary>
        /// Stays null until an Establish method runs, so calling any other member first throws
        /// NullReferenceException. Each Establish call replaces it with a new instance, and nothing
        /// from an earlier link carries over.
        /// </summary>
        FENRALIX.LFile m_lfile;
        #endregion

        #region "LFUpdate"
        /// <summary>
        /// This handler and the two below have empty bodies. They are attached to the LFile events
        /// in every Establish method, so those events have a subscriber but cause no action in this
        /// class.
        /// </summary>
        private void m_lfile_StatusChanged(bool startup)
        {
        }

        private void m_lfile_Trigger(int event_num, int event_data)
        {
        }

        private void m_lfile_Error()
        {
        }

        #endregion


        #region Public commands

        // This is a dummy function to isolate this library
        public bool test()
        {
            // Reads no state, so it works even before a link is established.
            return true;
        }

        /// <summary>
        /// Reads user number 2 and takes its 11th binary digit from the right through
        /// BitField.GetFlag. For example, 1024 is "10000000000", 11 digits, so index 11 reads the
        /// leading '1' and gives true. 1023 has only 10 digits, so GetBit goes out of range, its
        /// catch returns 0, and the result is false.
        /// </summary>
        public bool isASFORMAuthorized()
        {
            int modes = m_lfile.GetUserNumber(2);
            bool ASFORM = BitField.GetFlag(modes, 11);

            return ASFORM;
        }


        // This function establish a connection with the LF Manager tool
        public bool EstablishManagerLink(string baseDirectory, string LFName)
        {
            // The handlers are attached before any property is set, so an event raised while the
            // properties below are assigned already has a subscriber.
            m_lfile = new FENRALIX.LFile();
            m_lfile.StatusChanged += new FENRALIX.LFile.__Delegate_StatusChanged(m_lfile_StatusChanged);
            m_lfile.Trigger += new FENRALIX.LFile.__Delegate_Trigger(m_lfile_Trigger);
            m_lfile.Error += new FENRALIX.LFile.__Delegate_Error(m_lfile_Error);



            string lfName = LFName;

            // LFName is assigned after the other settings, and IsLFOpen is read right after it.
            m_lfile.EZTrial = true;
            m_lfile.LFOpenFlags = 0;
            m_lfile.UseEZTrigger = true;
            m_lfile.LFPassword = "LF_PASSWORD_1";
            m_lfile.StatusChkInterval = 0;
            // Plain string concatenation with no separator added: "C:\data" + "app.lf" gives
            // "C:\dataapp.lf", so baseDirectory needs its own trailing separator.
            m_lfile.LFName = baseDirectory + LFName;

            // Failure is reported as false, not thrown. m_lfile keeps the unopened instance, and
            // later calls still go to it.
            if (m_lfile.IsLFOpen)
            {
                // Connection succeded
                return true;
            }
            else
                return false;
        }


        public bool EstablishSOEnterpriseLink(string baseDirectory, string LFName)
        {
            // Follows the same sequence as EstablishManagerLink but with its own password, and a
            // successful open also calls SetDemo.
            m_lfile = new FENRALIX.LFile();
            m_lfile.StatusChanged += new FENRALIX.LFile.__Delegate_StatusChanged(m_lfile_StatusChanged);
            m_lfile.Trigger += new FENRALIX.LFile.__Delegate_Trigger(m_lfile_Trigger);
            m_lfile.Error += new FENRALIX.LFile.__Delegate_Error(m_lfile_Error);



            string lfName = LFName;

            m_lfile.EZTrial = true;
            m_lfile.LFOpenFlags = 0;
            m_lfile.UseEZTrigger = true;
            m_lfile.LFPassword = "LF_PASSWORD_2";
            m_lfile.StatusChkInterval = 0;
            m_lfile.LFName = baseDirectory + LFName;

            if (m_lfile.IsLFOpen)
            {
                // Connection succeded
                SetDemo();
                // SetDemo's result is ignored, so a trial already started, or a "Full" marker,
                // still reports a successful link.
                return true;
            }
            else
                return false;
        }


        public bool EstablishQuaviRioLink(string baseDirectory, string LFName)
        {
            // Same sequence as EstablishSOEnterpriseLink, differing only in the password.
            m_lfile = new FENRALIX.LFile();
            m_lfile.StatusChanged += new FENRALIX.LFile.__Delegate_StatusChanged(m_lfile_StatusChanged);
            m_lfile.Trigger += new FENRALIX.LFile.__Delegate_Trigger(m_lfile_Trigger);
            m_lfile.Error += new FENRALIX.LFile.__Delegate_Error(m_lfile_Error);



            string lfName = LFName;

            m_lfile.EZTrial = true;
            m_lfile.LFOpenFlags = 0;
            m_lfile.UseEZTrigger = true;
            m_lfile.LFPassword = "LF_PASSWORD_3";
            m_lfile.StatusChkInterval = 0;
            m_lfile.LFName = baseDirectory + LFName;

            if (m_lfile.IsLFOpen)
            {
                // Connection succeded
                SetDemo();
                return true;
            }
            else
                return false;
        }

        public bool EstablishSOHomeUnitLink(string baseDirectory, string LFName)
        {
            // Same sequence as EstablishSOEnterpriseLink, differing only in the password.
            m_lfile = new FENRALIX.LFile();
            m_lfile.StatusChanged += new FENRALIX.LFile.__Delegate_StatusChanged(m_lfile_StatusChanged);
            m_lfile.Trigger += new FENRALIX.LFile.__Delegate_Trigger(m_lfile_Trigger);
            m_lfile.Error += new FENRALIX.LFile.__Delegate_Error(m_lfile_Error);



            string lfName = LFName;

            m_lfile.EZTrial = true;
            m_lfile.LFOpenFlags = 0;
            m_lfile.UseEZTrigger = true;
            m_lfile.LFPassword = "LF_PASSWORD_4";
            m_lfile.StatusChkInterval = 0;
            m_lfile.LFName = baseDirectory + LFName;

            if (m_lfile.IsLFOpen)
            {
                // Connection succeded
                SetDemo();
                return true;
            }
            else
                return false;
        }

        public bool EstablishSOStrokePortalLink(string baseDirectory, string LFName)
        {
            // Uses the same password as EstablishManagerLink but, unlike it, calls SetDemo after a
            // successful open.
            m_lfile = new FENRALIX.LFile();
            m_lfile.StatusChanged += new FENRALIX.LFile.__Delegate_StatusChanged(m_lfile_StatusChanged);
            m_lfile.Trigger += new FENRALIX.LFile.__Delegate_Trigger(m_lfile_Trigger);
            m_lfile.Error += new FENRALIX.LFile.__Delegate_Error(m_lfile_Error);



            string lfName = LFName;

            m_lfile.EZTrial = true;
            m_lfile.LFOpenFlags = 0;
            m_lfile.UseEZTrigger = true;
            m_lfile.LFPassword = "LF_PASSWORD_1";
            m_lfile.StatusChkInterval = 0;
            m_lfile.LFName = baseDirectory + LFName;

            if (m_lfile.IsLFOpen)
            {
                // Connection succeded
                SetDemo();
                return true;
            }
            else
                return false;
        }

        // Sets up demo mode of stethview
        // Uses the user string number 1.
        // Returns false if result is not empty
        public bool SetDemo()
        {
            // This sets the algorithm # to use.
            m_lfile.CPAlgorithm = 130;
            // Only an empty user string 1 counts as a first run. In that case LastUsedDate is
            // stored as the trial start and the method returns true. A stored date or "Full" is
            // left untouched, so repeated links never restart the trial.
            if (m_lfile.GetUserString(1) == "")
            {
                m_lfile.SetUserString(1, m_lfile.LastUsedDate);
                return true;
            }
            else
                return false;
        }
        // this function returns the number of days left available on WAVE.
        // it uses the user string 1.
        // Returns 0 if fully authorized or if no days are left
        public int DaysLeft()
        {
            // Any value other than "Full" goes to DateTime.Parse, so a user string 1 that is empty
            // or not a date makes this method throw FormatException.
            if (m_lfile.GetUserString(1) != "Full")
            {
                DateTime lastDate = DateTime.Parse(m_lfile.LastUsedDate);
                // The window ends 14 days after the stored start. If the start is day 0 and
                // LastUsedDate is day 9, the end is day 14, and 5 days are returned.
                DateTime initialDate = DateTime.Parse(m_lfile.GetUserString(1)).AddDays(14);
                // Once LastUsedDate passes the window end, control falls through to the same 0
                // that "Full" returns.
                if (lastDate <= initialDate)
                {
                    TimeSpan timeLeft = initialDate.Subtract(lastDate);
                    // TimeSpan.Days counts whole days only and drops any fractional part.
                    return timeLeft.Days;
                }
            }
            return 0;
        }


        // this returns true if the count of days exceeds the allowable 
        // demo time,  This works in conjunction with the SetDemo command that initially
        // sets up user string 1 
        public bool isDemoExpired()
        {
            // This uses a 30-day limit measured from the stored start, while DaysLeft uses 14.
            // From day 15 through day 30, DaysLeft returns 0 and this method still returns false.
            // The comparison is strict, so day 30 is not expired and day 31 is.
            if (m_lfile.GetUserString(1) != "Full")
            {
                DateTime lastDate = DateTime.Parse(m_lfile.LastUsedDate);
                DateTime initialDate = DateTime.Parse(m_lfile.GetUserString(1));
                // 30 is the # of days allowed for the demo # of days
                if (lastDate > initialDate.AddDays(30))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// User string 2 is compared with the company number's decimal text, which is exactly what
        /// doAuthorize writes there. An empty string 2 never matches, because a number's text is
        /// never empty.
        /// </summary>
        public bool isAuthorized()
        {
            // this returns if the wave is authorized, that is if the securitykey
            // is the same as the company id.
            if (m_lfile.CPCompNo.ToString() == m_lfile.GetUserString(2))
                return true;
            else
                return false;
        }

        public void SetMaxFacil(int MaxFacil)
        {
            // Stored as decimal text. doAuthorize also writes this same user string 3.
            m_lfile.SetUserString(3, MaxFacil.ToString());
        }

        public int GetMaxFacil()
        {
            // int.Parse throws FormatException if user string 3 is empty or not numeric, for
            // example before SetMaxFacil or doAuthorize has written it.
            return int.Parse(m_lfile.GetUserString(3));
        }

        public int GetCmpID()
        {
            return m_lfile.CPCompNo;
        }

        public int EncryptSessionCode()
        {
            // The session code passes through its text into a decimal, is divided by 90000 and
            // floored, and the floored value is encrypted with the company number. For example,
            // 123456789 / 90000 = 1371.7…, which floors to 1371, giving NEncrypt(1371, CPCompNo).
            decimal encSessionCode = decimal.Parse(m_lfile.TCSessionCode.ToString());
            encSessionCode = decimal.Floor(encSessionCode / 90000);
            return m_lfile.NEncrypt(int.Parse(encSessionCode.ToString()), m_lfile.CPCompNo);
        }

        public int DecryptSessionCode(int Encrypted, int cmpID)
        {
            int test;
            // Joins the session code's text from the fifth character onward with the decrypted
            // number's text. For example, session 123456789 and decrypted 1371 give "56789" +
            // "1371" = 567891371. TryParse leaves 0 if the joined text overflows int. Substring(4)
            // throws if the session code text is shorter than four characters.
            int.TryParse((m_lfile.TCSessionCode.ToString().Substring(4) + m_lfile.NDecrypt(Encrypted, cmpID).ToString()), out test);
            return test;
        }

        /// <summary>
        /// This pair and the two below all call NEncrypt or NDecrypt with the key supplied by the
        /// caller. They differ only in name.
        /// </summary>
        public int EncryptFacilityLimit(int FacilLimit, int cmpID)
        {
            return m_lfile.NEncrypt(FacilLimit, cmpID);
        }

        public int DecryptFacilityLimit(int EncryptedFacilLimit, int cmpID)
        {
            return m_lfile.NDecrypt(EncryptedFacilLimit, cmpID);
        }

        public int EncryptAdditional(int number, int cmpID)
        {
            return m_lfile.NEncrypt(number, cmpID);
        }

        public int DecryptAdditional(int EncryptedNumber, int cmpID)
        {
            return m_lfile.NDecrypt(EncryptedNumber, cmpID);
        }

        public int GetAdditional()
        {
            // User string 4 is written here only by the four-argument doAuthorize. Before that
            // write, int.Parse throws on an empty or non-numeric value.
            return int.Parse(m_lfile.GetUserString(4));
        }

        // Set doAuthorize the LF File, and registers the facilities number that this LF file is good for.
        // The company ID is being used as the secondary security key
        // and the facility limit is just a direct parameter scanned
        // in from LFManager.
        public bool doAuthorize(int Encrypted, int Decrypted, int EncryptedFacil)
        {
            // Decrypted needs at least four characters, and a minus sign counts toward them. Its
            // last four characters are parsed and must equal NDecrypt(Encrypted, CPCompNo). For
            // example, Decrypted 567891371 gives "1371", so the check passes if NDecrypt returns
            // 1371.
            if (Decrypted.ToString().Length >= 4 )
            {
                if (m_lfile.NDecrypt(Encrypted, m_lfile.CPCompNo) == int.Parse(Decrypted.ToString().Substring(Decrypted.ToString().Length - 4)))
                {
                    // A result of -1 is the rejection value. The limit is decrypted a second time
                    // when it is stored below.
                    if (DecryptFacilityLimit(EncryptedFacil, m_lfile.CPCompNo) != -1)
                    {
                        // Nothing is written until every check passes, so a rejected call leaves
                        // all user strings unchanged. "Full" makes DaysLeft return 0,
                        // isDemoExpired return false and SetDemo return false, and user string 2
                        // makes isAuthorized return true.
                        m_lfile.SetUserString(1, "Full");
                        m_lfile.SetUserString(2, m_lfile.CPCompNo.ToString());
                        m_lfile.SetUserString(3, DecryptFacilityLimit(EncryptedFacil, m_lfile.CPCompNo).ToString());
                        return true;

                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Works like the three-argument overload, but the extra number must also decrypt to
        /// something other than -1. It is stored in user string 4, where GetAdditional reads it.
        /// </summary>
        public bool doAuthorize(int Encrypted, int Decrypted, int EncryptedFacil, int EncryptedAdditional)
        {
            if (Decrypted.ToString().Length >= 4 )
            {
                if (m_lfile.NDecrypt(Encrypted, m_lfile.CPCompNo) == int.Parse(Decrypted.ToString().Substring(Decrypted.ToString().Length - 4)))
                {
                    if (DecryptFacilityLimit(EncryptedFacil, m_lfile.CPCompNo) != -1)
                    {
                        if (DecryptAdditional(EncryptedAdditional, m_lfile.CPCompNo) != -1)
                        {
                            m_lfile.SetUserString(1, "Full");
                            m_lfile.SetUserString(2, m_lfile.CPCompNo.ToString());
                            m_lfile.SetUserString(3, DecryptFacilityLimit(EncryptedFacil, m_lfile.CPCompNo).ToString());
                            m_lfile.SetUserString(4, DecryptAdditional(EncryptedAdditional, m_lfile.CPCompNo).ToString());
                            return true;
                        }
                    }
                }
            }
            return false;
        }


        // Sets the site information in the LF File
        // The site Code must be validated before its saved
        public bool SetSiteInfo(SiteInfo sInfo)
        {
            // A null sInfo, or a null SiteCode, throws here rather than returning false. SiteName
            // is stored without any check, and only after the code has been accepted.
            if (SiteCodeValidator.IsValidSiteCode(sInfo.SiteCode))
            {
                m_lfile.SetUserString(5, sInfo.SiteCode);
                m_lfile.SetUserString(6, sInfo.SiteName);
                return true;
            }
            else
                return false;
        }

        // returns the Site information from the LF Data base
        // This info includes Site name and site Code (both as strings)
        public SiteInfo GetSiteInfo()
        {
            SiteInfo sInfo = new SiteInfo();
            // Returns whatever user strings 5 and 6 hold. Nothing here checks the code again.
            sInfo.SiteCode = m_lfile.GetUserString(5);
            sInfo.SiteName = m_lfile.GetUserString(6);

            return sInfo;
        }


        #endregion
        #region "Initialization"
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Leaves m_lfile null; an Establish method must run next.
        /// </summary>
        public LF()
        {
        }
        #endregion


        //Data Structures
        #region Site Info
        public class SiteInfo
        {
            /// <summary>
            /// The setters do no checking. A site code is only validated when it is passed to
            /// SetSiteInfo.
            /// </summary>
            private string _SiteCode;
            private string _SiteName;
            public string SiteCode
            {
                get
                {
                    return _SiteCode;
                }
                set
                {
                    _SiteCode = value;
                }
            }
            public string SiteName
            {
                get
                {
                    return _SiteName;
                }
                set
                {
                    _SiteName = value;
                }
            }
        }
        #endregion

        #region HUno Flags
        public static class BitField
        {
            /// <summary>
            /// Builds the binary text of bitField and reads the character that is index places from
            /// the right, so index 1 is the lowest bit. For example, 5 is "101": index 1 gives 1,
            /// index 2 gives 0, and index 4 or index 0 go out of range and fall into the catch,
            /// which returns 0. A negative bitField yields 32 digits, so index 32 reads the sign
            /// bit.
            /// </summary>
            public static int GetBit(int bitField, int index)
            {
                try
                {
                    string bitString = Convert.ToString(bitField, 2);
                    return int.Parse(bitString[bitString.Length - index].ToString());
                }
                catch
                {
                    return 0;
                }
            }

            public static bool GetFlag(int bitField, int index)
            {
                int bit = GetBit(bitField, index);
                // True only when that binary digit is 1, including the out-of-range case, which
                // returns 0 and therefore false.
                return (bit == 1);
            }
        }

        /// <summary>
        /// With [Flags], values combine by OR; for example, FullView | StethView is 3.
        /// </summary>
        [Flags]
        public enum HUBits
        {
            None = 0x00,
            FullView = 0x01,
            StethView = 0x02
        }
        #endregion
    }


    public static class SiteCodeValidator
    {
        #region "CRC Stuff"

        /// <summary>
        /// Indexed by one byte in CalculateBlockCRC. Each entry fits in 32 bits, and the running
        /// value is shifted and masked to 24 bits before the XOR, so the result never exceeds 32
        /// bits.
        /// </summary>
        private static ulong[] CrcTable = {
		0x00000000, 0x77073096, 0xEE0E612C, 0x990951BA, 0x076DC419, 0x706AF48F, 0xE963A535, 0x9E6495A3,
		0x0EDB8832, 0x79DCB8A4, 0xE0D5E91E, 0x97D2D988, 0x09B64C2B, 0x7EB17CBD, 0xE7B82D07, 0x90BF1D91,
		0x1DB71064, 0x6AB020F2, 0xF3B97148, 0x84BE41DE, 0x1ADAD47D, 0x6DDDE4EB, 0xF4D4B551, 0x83D385C7,
		0x136C9856, 0x646BA8C0, 0xFD62F97A, 0x8A65C9EC, 0x14015C4F, 0x63066CD9, 0xFA0F3D63, 0x8D080DF5,
		0x3B6E20C8, 0x4C69105E, 0xD56041E4, 0xA2677172, 0x3C03E4D1, 0x4B04D447, 0xD20D85FD, 0xA50AB56B,
		0x35B5A8FA, 0x42B2986C, 0xDBBBC9D6, 0xACBCF940, 0x32D86CE3, 0x45DF5C75, 0xDCD60DCF, 0xABD13D59,
		0x26D930AC, 0x51DE003A, 0xC8D75180, 0xBFD06116, 0x21B4F4B5, 0x56B3C423, 0xCFBA9599, 0xB8BDA50F,
		0x2802B89E, 0x5F058808, 0xC60CD9B2, 0xB10BE924, 0x2F6F7C87, 0x58684C11, 0xC1611DAB, 0xB6662D3D,
		0x76DC4190, 0x01DB7106, 0x98D220BC, 0xEFD5102A, 0x71B18589, 0x06B6B51F, 0x9FBFE4A5, 0xE8B8D433,
		0x7807C9A2, 0x0F00F934, 0x9609A88E, 0xE10E9818, 0x7F6A0DBB, 0x086D3D2D, 0x91646C97, 0xE6635C01,
		0x6B6B51F4, 0x1C6C6162, 0x856530D8, 0xF262004E, 0x6C0695ED, 0x1B01A57B, 0x8208F4C1, 0xF50FC457,
		0x65B0D9C6, 0x12B7E950, 0x8BBEB8EA, 0xFCB9887C, 0x62DD1DDF, 0x15DA2D49, 0x8CD37CF3, 0xFBD44C65,
		0x4DB26158, 0x3AB551CE, 0xA3BC0074, 0xD4BB30E2, 0x4ADFA541, 0x3DD895D7, 0xA4D1C46D, 0xD3D6F4FB,
		0x4369E96A, 0x346ED9FC, 0xAD678846, 0xDA60B8D0, 0x44042D73, 0x33031DE5, 0xAA0A4C5F, 0xDD0D7CC9,
		0x5005713C, 0x270241AA, 0xBE0B1010, 0xC90C2086, 0x5768B525, 0x206F85B3, 0xB966D409, 0xCE61E49F,
		0x5EDEF90E, 0x29D9C998, 0xB0D09822, 0xC7D7A8B4, 0x59B33D17, 0x2EB40D81, 0xB7BD5C3B, 0xC0BA6CAD,
		0xEDB88320, 0x9ABFB3B6, 0x03B6E20C, 0x74B1D29A, 0xEAD54739, 0x9DD277AF, 0x04DB2615, 0x73DC1683,
		0xE3630B12, 0x94643B84, 0x0D6D6A3E, 0x7A6A5AA8, 0xE40ECF0B, 0x9309FF9D, 0x0A00AE27, 0x7D079EB1,
		0xF00F9344, 0x8708A3D2, 0x1E01F268, 0x6906C2FE, 0xF762575D, 0x806567CB, 0x196C3671, 0x6E6B06E7,
		0xFED41B76, 0x89D32BE0, 0x10DA7A5A, 0x67DD4ACC, 0xF9B9DF6F, 0x8EBEEFF9, 0x17B7BE43, 0x60B08ED5,
		0xD6D6A3E8, 0xA1D1937E, 0x38D8C2C4, 0x4FDFF252, 0xD1BB67F1, 0xA6BC5767, 0x3FB506DD, 0x48B2364B,
		0xD80D2BDA, 0xAF0A1B4C, 0x36034AF6, 0x41047A60, 0xDF60EFC3, 0xA867DF55, 0x316E8EEF, 0x4669BE79,
		0xCB61B38C, 0xBC66831A, 0x256FD2A0, 0x5268E236, 0xCC0C7795, 0xBB0B4703, 0x220216B9, 0x5505262F,
		0xC5BA3BBE, 0xB2BD0B28, 0x2BB45A92, 0x5CB36A04, 0xC2D7FFA7, 0xB5D0CF31, 0x2CD99E8B, 0x5BDEAE1D,
		0x9B64C2B0, 0xEC63F226, 0x756AA39C, 0x026D930A, 0x9C0906A9, 0xEB0E363F, 0x72076785, 0x05005713,
		0x95BF4A82, 0xE2B87A14, 0x7BB12BAE, 0x0CB61B38, 0x92D28E9B, 0xE5D5BE0D, 0x7CDCEFB7, 0x0BDBDF21,
		0x86D3D2D4, 0xF1D4E242, 0x68DDB3F8, 0x1FDA836E, 0x81BE16CD, 0xF6B9265B, 0x6FB077E1, 0x18B74777,
		0x88085AE6, 0xFF0F6A70, 0x66063BCA, 0x11010B5C, 0x8F659EFF, 0xF862AE69, 0x616BFFD3, 0x166CCF45,
		0xA00AE278, 0xD70DD2EE, 0x4E048354, 0x3903B3C2, 0xA7672661, 0xD06016F7, 0x4969474D, 0x3E6E77DB,
		0xAED16A4A, 0xD9D65ADC, 0x40DF0B66, 0x37D83BF0, 0xA9BCAE53, 0xDEBB9EC5, 0x47B2CF7F, 0x30B5FFE9,
		0xBDBDF21C, 0xCABAC28A, 0x53B39330, 0x24B4A3A6, 0xBAD03605, 0xCDD70693, 0x54DE5729, 0x23D967BF,
		0xB3667A2E, 0xC4614AB8, 0x5D681B02, 0x2A6F2B94, 0xB40BBE37, 0xC30C8EA1, 0x5A05DF1B, 0x2D02EF8D
	};
        #endregion

        public static bool IsValidSiteCode(string siteCode)
        {
            // Starts false, so a code whose length is not exactly 11, or whose last two characters
            // fail to parse, is rejected.
            bool valid = false;


            if (siteCode.Length == 11)
            {
                ulong checkCrc_dec;

                // Encoding.ASCII turns non-ASCII characters into '?' bytes before the checksum is
                // computed.
                byte[] buf = Encoding.ASCII.GetBytes(siteCode);

                // Only the first 8 bytes are checksummed, starting from 0. Characters 9 to 11 are
                // not included, and the last two of them carry the check value.
                ulong crcSum = CalculateBlockCRC(buf, 8, 0);

                // Keeps the last two decimal digits of the CRC
                crcSum = crcSum % 100;
                // Parsed as a number, not compared as text, so "07" matches a remainder of 7. For
                // example, a CRC of 305419896 leaves 96, so the code must end in "96".
                if (ulong.TryParse(siteCode.Substring(siteCode.Length - 2), out checkCrc_dec))
                {
                    valid = (crcSum == checkCrc_dec) ? true : false;
                }
            }

            return valid;
        }

        #region "CRC Stuff"
        /// <summary>
        /// Runs over exactly count bytes from the start of buffer, beginning from the crc passed
        /// in. No final inversion is applied, so the result is the raw running value.
        /// </summary>
        private static ulong CalculateBlockCRC(byte[] buffer, uint count, ulong crc )
        {
            ulong temp1;
            ulong temp2;

            int index = 0;

            // The post-decrement test means the loop runs count times, and a count of 0 returns
            // crc unchanged.
            while (count-- != 0)
            {
                temp1 = (crc >> 8) & 0x00FFFFFF;
                // Only the low byte of crc XOR the next byte selects the table entry, so
                // truncating to int loses nothing that matters.
                temp2 = CrcTable[((int)crc ^ buffer[index]) & 0xff];
                crc = temp1 ^ temp2;
                index += 1;
            }

            return crc;
        }
        #endregion



      }
    }
