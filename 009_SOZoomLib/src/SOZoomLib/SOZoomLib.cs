/*
 * Exposes a COM-visible object that joins a meeting through the SDK wrapper in two asynchronous
 * stages. The constructor initializes the shared wrapper singleton. JoinMeeting stores the link
 * and registers an authentication callback before it requests auth. That callback starts the join
 * only on success, reading the meeting number from the stored link, and a status callback then
 * switches the view to the video wall.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using DALVOBEX;

namespace SOZoomLib
{
    /// <summary>
    /// COM clients bind to this interface, so its fixed GUID and member order are the contract they
    /// depend on.
    /// </summary>
    [Guid("E36BBF07-591E-4959-97AE-D439CBA392FB"), ComVisible(true)]
    public interface ISDK
    {
        bool JoinMeeting(string sdkKey, string sdkSecret, string url);
        void a();
        void b();
    }

    [Guid("A6574755-925A-4E41-A01B-B6A0EEF72DF0"), ComVisible(true)]
    public class SDK : ISDK
    {
        private string JoinMeeting_URL { get; set; }
        /// <summary>
        /// Same rule as the console tool: the last non-empty path segment of the link, without its
        /// query or fragment, is the meeting number.
        /// </summary>
        private string JoinMeeting_ID { get
            {
                if (!string.IsNullOrEmpty(JoinMeeting_URL))
                {
                    // Cutting at the first ? or # first keeps slashes in a query from supplying
                    // the last segment; for a link ending /j/123456789/?pwd=x, dropping empty
                    // entries discards the trailing slash's empty piece, so 123456789 is returned.
                    var tsplit = JoinMeeting_URL.Split('?', '#')[0].Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).ToList();
                    if (tsplit != null && tsplit.Count > 0)
                    {
                        return tsplit.Last();
                    }
                }

                // An empty result makes ulong.Parse in JoinMeeting_Launch throw instead of
                // joining.
                return "";
            }
        }

        //STEP 1.2: Launch Meeting on Auth Success
        private void JoinMeeting_AuthResponse(AuthResult ret)
        {
            Console.WriteLine("abcdef");
            // Any other auth result ends the flow here and nothing retries.
            if (ret == AuthResult.AUTHRET_SUCCESS)
            {
                JoinMeeting_Launch();
            }

        }

        //Launch the UI after meeting starts
        private void JoinMeeting_StatusChanged(MeetingStatus status, int iResult)
        {

            // Status and result code are ignored, so the switch is requested for every reported
            // status change.
            CZoomSDKeDotNetWrap.Instance.GetMeetingServiceWrap().GetUIController().SwitchToVideoWall();
            return;
        }

        //STEP 2: Launch Meeting
        private void JoinMeeting_Launch()
        {
            JoinParam param = new JoinParam();
            param.userType = SDKUserType.SDK_UT_APIUSER;
            JoinParam4APIUser join_param = new JoinParam4APIUser();
            // Parse accepts only digits within ulong range, so any other last segment throws here,
            // inside the auth callback.
            join_param.meetingNumber = ulong.Parse(JoinMeeting_ID);
            join_param.userName = "";
            param.apiuserJoin = join_param;


            CZoomSDKeDotNetWrap.Instance.GetSettingServiceWrap()
                .GetAudioSettings()
                .EnableAutoJoinAudio(true);

            CZoomSDKeDotNetWrap.Instance.GetSettingServiceWrap()
                .GetGeneralSettings()
                .EnableAutoFullScreenVideoWhenJoinMeeting(true);


            // Registered before Join so status changes from this join reach the handler.
            CZoomSDKeDotNetWrap.Instance.GetMeetingServiceWrap().Add_CB_onMeetingStatusChanged(JoinMeeting_StatusChanged);

            CZoomSDKeDotNetWrap.Instance.GetMeetingServiceWrap().Join(param);
            
        }

        /// <summary>
        /// Appends every reported camera's device id, one per line, to a file in the public users
        /// folder, then selects the first camera; with no cameras the file may still be created and
        /// selection is skipped.
        /// </summary>
        public void a()
        {
            List<string> allIds = new List<string>();

            ICameraInfoDotNetWrap[] tCameraList = CZoomSDKeDotNetWrap.Instance.GetSettingServiceWrap().GetVideoSettings().GetCameraList();
            if (tCameraList != null && tCameraList.Length > 0)
            {
                foreach (ICameraInfoDotNetWrap tCamera in tCameraList)
                {
                    allIds.Add(tCamera.GetDeviceId());
                }
            }

            File.AppendAllLines(@"c:\users\public\abc.txt", allIds);

            if (allIds.Count > 0)
                CZoomSDKeDotNetWrap.Instance.GetSettingServiceWrap().GetVideoSettings().SelectCamera(allIds[0]);

        }

        public void b()
        {
            Console.WriteLine("hhhh");
        }

        /// <summary>
        /// The return value only reports whether the auth request was accepted; the join happens
        /// later in the callback.
        /// </summary>
        public bool JoinMeeting(string sdkKey, string sdkSecret, string url)
        {
            JoinMeeting_URL = url;

            //STEP 1: SDK Auth
            CZoomSDKeDotNetWrap.Instance.GetAuthServiceWrap().Add_CB_onAuthenticationReturn(JoinMeeting_AuthResponse);

            AuthParam param = new AuthParam();
            param.appKey = sdkKey;
            param.appSecret = sdkSecret;
            if (CZoomSDKeDotNetWrap.Instance.GetAuthServiceWrap().SDKAuth(param) == SDKError.SDKERR_SUCCESS)
                return true;

            return false;

        }



        /// <summary>
        /// The wrapper is initialized here so it is ready before JoinMeeting or a is called.
        /// </summary>
        public SDK()
        {
            InitParam tInitParam = new InitParam();
            tInitParam.web_domain = "https://zoom.us";


            // Initialize SDK
            CZoomSDKeDotNetWrap.Instance.Initialize(tInitParam);
        }
    }
}
