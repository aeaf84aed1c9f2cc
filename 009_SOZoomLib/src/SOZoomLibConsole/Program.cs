/*
 * Joins a meeting from a key, secret and link given on the command line, following the same
 * authenticate-then-join callback flow as the library class. Main initializes the SDK wrapper,
 * then requests authentication on a background thread while the main thread blocks on
 * Console.ReadLine to keep the process alive for the callbacks. The auth callback reads the
 * meeting number from the stored static link and joins, and a status callback then switches to the
 * video wall.
 */
using System;
using System.Linq;
using System.Threading;
using DALVOBEX;

namespace SOZoomLibConsole
{
    class Program
    {
        private static string JoinMeeting_URL { get; set; }
        /// <summary>
        /// Meeting number is the last non-empty path segment of the link, without its query or
        /// fragment.
        /// </summary>
        private static string JoinMeeting_ID { get
            {
                if (!string.IsNullOrEmpty( JoinMeeting_URL))
                {
                    // For a link ending /j/123456789/?pwd=x the query is cut off first and empty
                    // pieces are dropped, so the last entry is 123456789.
                    var tsplit = JoinMeeting_URL.Split('?', '#')[0].Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).ToList();
                    if (tsplit != null &&tsplit.Count > 0)
                    {
                        return tsplit.Last();
                    }
                }

                return "";
            } }
        static void Main(string[] args)
        {
            
            var lArgs = args.ToList();
            // QuaviRio starts this handler with the verb first: Join key secret link.
            if (lArgs.Count > 0 && lArgs[0] == "Join") lArgs.RemoveAt(0);

            // After the optional verb is stripped, exactly three values must remain, in the order
            // key, secret, link.
            if (lArgs.Count == 3)
            {
                InitParam tInitParam = new InitParam();
                tInitParam.web_domain = "https://zoom.us";

                // Initialize SDK
                CZoomSDKeDotNetWrap.Instance.Initialize(tInitParam);

                // Run the authentication process on a new thread
                Thread t1 = new Thread(new ThreadStart(()=> {
                    // As a background thread it never keeps the process alive; exit depends only
                    // on the ReadLine in Main.
                    Thread.CurrentThread.IsBackground = true;

                    Console.WriteLine("Hello, world");
                    // Prints True or False for whether the auth request was accepted, not whether
                    // the meeting was joined.
                    Console.WriteLine(JoinMeeting(lArgs[0], lArgs[1], lArgs[2]));

                    
                }));
                t1.Start();

                // Prevent Console from closing
                Console.ReadLine();
            } else
            {
                // Any other argument count, such as Join with only two values, ends here without
                // initializing the SDK.
                Console.WriteLine("Missing command line parameters.");
                Console.WriteLine("    SOZoomLibConsole [sdkKey] [sdkSecret] [URL]");
                Console.ReadLine();
            }
        }


        public static bool JoinMeeting(string sdkKey, string sdkSecret, string url)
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

        //STEP 1.2: Launch Meeting on Auth Success
        private static void JoinMeeting_AuthResponse(AuthResult ret)
        {
            Console.WriteLine("abcdef");
            // A failed auth result prints nothing further and the process just waits on ReadLine.
            if (ret == AuthResult.AUTHRET_SUCCESS)
            {
                JoinMeeting_Launch();
            }

        }

        //STEP 2: Launch Meeting
        private static void JoinMeeting_Launch()
        {
            JoinParam param = new JoinParam();
            param.userType = SDKUserType.SDK_UT_APIUSER;
            JoinParam4APIUser join_param = new JoinParam4APIUser();
            // A last link segment that is not a plain number within ulong range makes Parse throw
            // inside the auth callback.
            join_param.meetingNumber = ulong.Parse(JoinMeeting_ID);
            join_param.userName = "";
            param.apiuserJoin = join_param;

            
            // Both settings are applied before Join so they are in effect when the meeting opens.
            CZoomSDKeDotNetWrap.Instance.GetSettingServiceWrap()
                .GetAudioSettings()
                .EnableAutoJoinAudio(true);

            CZoomSDKeDotNetWrap.Instance.GetSettingServiceWrap()
                .GetGeneralSettings()
                .EnableAutoFullScreenVideoWhenJoinMeeting(true);


            // Registered before Join so status changes from this join reach the handler.
            CZoomSDKeDotNetWrap.Instance.GetMeetingServiceWrap().Add_CB_onMeetingStatusChanged(JoinMeeting_StatusChanged);

            CZoomSDKeDotNetWrap.Instance.GetMeetingServiceWrap().Join(param);

            return;
        }


        //Launch the UI after meeting starts
        private static void JoinMeeting_StatusChanged(MeetingStatus status, int iResult)
        {

            // The status and result code are ignored, so the switch is requested on every reported
            // status change.
            CZoomSDKeDotNetWrap.Instance.GetMeetingServiceWrap().GetUIController().SwitchToVideoWall();
            return;
        }


    }
}
