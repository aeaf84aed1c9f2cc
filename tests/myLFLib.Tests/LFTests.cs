/*
 * Tests the LF licence class against real files: each test writes a licence file into its own
 * temporary folder, opens it with EstablishQuaviRioLink and checks what the class reports. The
 * tests cover opening only existing files, the trial countdown from a stored start date, saving
 * and rereading site information, and the refusal of authorization codes. Open links the object to
 * the file before any other LF call in a test.
 */
using System;
using System.Globalization;
using System.IO;
using myLFLib;
using Xunit;

namespace myLFLib.Tests
{
    // Each test makes its own licence file in a temporary folder (the stand-in's format: one
    // "S<n>=<text>" line per user string; an empty file holds none) and removes it afterwards.
    public class LFTests : IDisposable
    {
        /// <summary>
        /// A fresh GUID folder for each test instance keeps tests from sharing licence files; the
        /// trailing separator lets a file name be appended with a plain +.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "lftest-" + Guid.NewGuid().ToString("N")) + Path.DirectorySeparatorChar;

        public LFTests() { Directory.CreateDirectory(dir); }

        /// <summary>
        /// Deletes the folder recursively, along with any file the test wrote.
        /// </summary>
        public void Dispose() { Directory.Delete(dir, true); }

        private LF Open(string content)
        {
            File.WriteAllText(dir + "QuaviRio.lfs", content);
            LF lf = new LF();
            Assert.True(lf.EstablishQuaviRioLink(dir, "QuaviRio.lfs"));
            return lf;
        }

        [Fact]
        public void EstablishQuaviRioLink_OpensOnlyAnExistingFile()
        {
            // Linking to a file that does not exist fails and does not create the file.
            Assert.False(new LF().EstablishQuaviRioLink(dir, "QuaviRio.lfs"));
            Assert.False(File.Exists(dir + "QuaviRio.lfs"));
            Open("");
        }

        /// <summary>
        /// The rows show a 14-day trial: with no stored date the trial starts today and 14 days are
        /// left, a start 5 days ago leaves 9, and a start 31 days ago gives 0 rather than -17 and
        /// counts as expired.
        /// </summary>
        [Theory]
        [InlineData(null, 14, false)]
        [InlineData(5, 9, false)]
        [InlineData(31, 0, true)]
        public void Trial_CountsFromTheStoredStartDate(int? startedDaysAgo, int daysLeft, bool expired)
        {
            // The start date is stored on a single S1 line as yyyy-MM-dd in the invariant culture.
            string content = startedDaysAgo == null ? ""
                : "S1=" + DateTime.Today.AddDays(-startedDaysAgo.Value).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) + "\n";
            LF lf = Open(content);
            // Opening already called SetDemo; the start date is never written twice.
            Assert.False(lf.SetDemo());
            Assert.Equal(daysLeft, lf.DaysLeft());
            Assert.Equal(expired, lf.isDemoExpired());
        }

        [Fact]
        public void SiteInfo_RoundTripsThroughTheFile_AndInvalidCodesAreRefused()
        {
            LF lf = Open("");
            Assert.True(lf.SetSiteInfo(new LF.SiteInfo { SiteCode = "NWM0042A-04", SiteName = "North Clinic" }));
            // The same code with a different final pair is refused, and so is one with a
            // single-digit suffix.
            Assert.False(lf.SetSiteInfo(new LF.SiteInfo { SiteCode = "NWM0042A-05", SiteName = "Wrong CRC" }));
            Assert.False(lf.SetSiteInfo(new LF.SiteInfo { SiteCode = "NWM0042A-4", SiteName = "Too short" }));

            // A new LF rereads the same file, so the matching values show that SetSiteInfo wrote
            // the site to the file and did not keep it only in the object.
            LF again = new LF();
            Assert.True(again.EstablishQuaviRioLink(dir, "QuaviRio.lfs"));
            LF.SiteInfo info = again.GetSiteInfo();
            Assert.Equal("NWM0042A-04", info.SiteCode);
            Assert.Equal("North Clinic", info.SiteName);
        }

        [Fact]
        public void DoAuthorize_IsAlwaysRefused_AndTheTrialStays()
        {
            LF lf = Open("");
            int session = lf.EncryptSessionCode();
            // Both doAuthorize overloads refuse the code; afterwards the object is still
            // unauthorized and keeps the full 14 trial days from the empty file.
            Assert.False(lf.doAuthorize(session, 123456, 5));
            Assert.False(lf.doAuthorize(session, 123456, 5, 7));
            Assert.False(lf.isAuthorized());
            Assert.Equal(14, lf.DaysLeft());
        }
    }
}
