// Stand-in for the video-meeting SDK's .NET surface (namespace DALVOBEX), which can't be had.
// Only the members SOZoomLib and SOZoomLibConsole call, and the types 010_DALVOBEX names. No
// networking: each call is written on standard output, and the callbacks come back afterwards on
// another thread, as the SDK's would (auth result after SDKAuth, status changes after Join).
using System;
using System.Threading;

namespace DALVOBEX
{
    public enum SDKError { SDKERR_SUCCESS, SDKERR_UNINITIALIZE, SDKERR_UNAUTHENTICATION, SDKERR_INVALID_PARAMETER }
    public enum AuthResult { AUTHRET_SUCCESS, AUTHRET_KEYORSECRETEMPTY }
    public enum MeetingStatus { MEETING_STATUS_CONNECTING, MEETING_STATUS_INMEETING, MEETING_STATUS_FAILED }
    public enum SDKUserType { SDK_UT_APIUSER }
    public enum ShareType { Share_Type_UNKNOWN, Share_Type_APPWINDOW }

    public struct InitParam { public string web_domain; }
    public struct AuthParam { public string appKey; public string appSecret; }
    public struct JoinParam4APIUser { public ulong meetingNumber; public string userName; }
    public struct JoinParam { public SDKUserType userType; public JoinParam4APIUser apiuserJoin; }
    public struct HWNDDotNet { public uint value; }

    public interface ICameraInfoDotNetWrap { string GetDeviceId(); }
    public interface IChatMsgInfoDotNetWrap { }

    public delegate void onAuthenticationReturn(AuthResult ret);
    public delegate void onMeetingStatusChanged(MeetingStatus status, int iResult);

    public class CZoomSDKeDotNetWrap
    {
        private static readonly CZoomSDKeDotNetWrap instance = new CZoomSDKeDotNetWrap();
        public static CZoomSDKeDotNetWrap Instance { get { return instance; } }

        internal bool initialized;
        internal bool authenticated;
        private readonly AuthServiceWrap auth;
        private readonly MeetingServiceWrap meeting;
        private readonly SettingServiceWrap settings = new SettingServiceWrap();

        private CZoomSDKeDotNetWrap()
        {
            auth = new AuthServiceWrap(this);
            meeting = new MeetingServiceWrap(this);
        }

        internal static void Log(string text)
        {
            Console.WriteLine("DALVOBEX stand-in: " + text);
        }

        internal static void CallBack(Action action)
        {
            ThreadPool.QueueUserWorkItem(_ => action());
        }

        public SDKError Initialize(InitParam param)
        {
            Log("Initialize web_domain=" + param.web_domain);
            initialized = true;
            return SDKError.SDKERR_SUCCESS;
        }

        public AuthServiceWrap GetAuthServiceWrap() { return auth; }
        public MeetingServiceWrap GetMeetingServiceWrap() { return meeting; }
        public SettingServiceWrap GetSettingServiceWrap() { return settings; }
    }

    public class AuthServiceWrap
    {
        private readonly CZoomSDKeDotNetWrap sdk;
        private event onAuthenticationReturn authenticationReturn;
        internal AuthServiceWrap(CZoomSDKeDotNetWrap sdk) { this.sdk = sdk; }

        public void Add_CB_onAuthenticationReturn(onAuthenticationReturn cb) { authenticationReturn += cb; }

        public SDKError SDKAuth(AuthParam param)
        {
            CZoomSDKeDotNetWrap.Log("SDKAuth appKey=" + param.appKey);
            if (!sdk.initialized)
                return SDKError.SDKERR_UNINITIALIZE;
            AuthResult result = string.IsNullOrEmpty(param.appKey) || string.IsNullOrEmpty(param.appSecret)
                ? AuthResult.AUTHRET_KEYORSECRETEMPTY : AuthResult.AUTHRET_SUCCESS;
            CZoomSDKeDotNetWrap.CallBack(() =>
            {
                sdk.authenticated = result == AuthResult.AUTHRET_SUCCESS;
                CZoomSDKeDotNetWrap.Log("onAuthenticationReturn " + result);
                if (authenticationReturn != null) authenticationReturn(result);
            });
            return SDKError.SDKERR_SUCCESS;
        }
    }

    public class MeetingServiceWrap
    {
        private readonly CZoomSDKeDotNetWrap sdk;
        private readonly MeetingUIControllerWrap ui = new MeetingUIControllerWrap();
        private event onMeetingStatusChanged meetingStatusChanged;
        internal MeetingServiceWrap(CZoomSDKeDotNetWrap sdk) { this.sdk = sdk; }

        public void Add_CB_onMeetingStatusChanged(onMeetingStatusChanged cb) { meetingStatusChanged += cb; }

        public SDKError Join(JoinParam param)
        {
            CZoomSDKeDotNetWrap.Log("Join meetingNumber=" + param.apiuserJoin.meetingNumber + " userType=" + param.userType);
            if (!sdk.authenticated)
                return SDKError.SDKERR_UNAUTHENTICATION;
            if (param.apiuserJoin.meetingNumber == 0)
                return SDKError.SDKERR_INVALID_PARAMETER;
            CZoomSDKeDotNetWrap.CallBack(() =>
            {
                foreach (MeetingStatus status in new[] { MeetingStatus.MEETING_STATUS_CONNECTING, MeetingStatus.MEETING_STATUS_INMEETING })
                {
                    CZoomSDKeDotNetWrap.Log("onMeetingStatusChanged " + status);
                    if (meetingStatusChanged != null) meetingStatusChanged(status, 0);
                }
            });
            return SDKError.SDKERR_SUCCESS;
        }

        public MeetingUIControllerWrap GetUIController() { return ui; }
    }

    public class MeetingUIControllerWrap
    {
        public SDKError SwitchToVideoWall()
        {
            CZoomSDKeDotNetWrap.Log("SwitchToVideoWall");
            return SDKError.SDKERR_SUCCESS;
        }
    }

    public class SettingServiceWrap
    {
        private readonly AudioSettingsWrap audio = new AudioSettingsWrap();
        private readonly GeneralSettingsWrap general = new GeneralSettingsWrap();
        private readonly VideoSettingsWrap video = new VideoSettingsWrap();
        public AudioSettingsWrap GetAudioSettings() { return audio; }
        public GeneralSettingsWrap GetGeneralSettings() { return general; }
        public VideoSettingsWrap GetVideoSettings() { return video; }
    }

    public class AudioSettingsWrap
    {
        public SDKError EnableAutoJoinAudio(bool bEnable)
        {
            CZoomSDKeDotNetWrap.Log("EnableAutoJoinAudio " + bEnable);
            return SDKError.SDKERR_SUCCESS;
        }
    }

    public class GeneralSettingsWrap
    {
        public SDKError EnableAutoFullScreenVideoWhenJoinMeeting(bool bEnable)
        {
            CZoomSDKeDotNetWrap.Log("EnableAutoFullScreenVideoWhenJoinMeeting " + bEnable);
            return SDKError.SDKERR_SUCCESS;
        }
    }

    public class VideoSettingsWrap
    {
        private class CameraInfo : ICameraInfoDotNetWrap
        {
            public string GetDeviceId() { return "standin-camera-0"; }
        }

        public ICameraInfoDotNetWrap[] GetCameraList()
        {
            CZoomSDKeDotNetWrap.Log("GetCameraList");
            return new ICameraInfoDotNetWrap[] { new CameraInfo() };
        }

        public SDKError SelectCamera(string deviceId)
        {
            CZoomSDKeDotNetWrap.Log("SelectCamera " + deviceId);
            return SDKError.SDKERR_SUCCESS;
        }
    }
}
