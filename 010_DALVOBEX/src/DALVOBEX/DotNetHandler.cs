using System.Runtime.CompilerServices;
using System.Threading;

namespace DALVOBEX
{
    /// <summary>
    /// Which other fields hold meaningful values depends on eShareType, so read eShareType first
    /// before using the handle or the monitor ID.
    /// </summary>
    public struct ShareInfo
    {
        /// <summary>
        /// the type of the sharing source
        /// </summary>
        public ShareType eShareType;
        /// <summary>
        /// Application window handle, only can be used if eShareType == Share_Type_APPWINDOW
        /// </summary>
        public HWNDDotNet hwndSharedApp;
        /// <summary>
        ///  Monitor ID
        /// </summary>
        public string monitorID;
    }
    /// <summary>
    /// Describe share source which can be viewable 
    /// </summary>
    public struct ViewableShareSource
    {
        /// <summary>
        /// share user ID  
        /// </summary>
        public uint userid;
        /// <summary>
        /// SDK will do the share rendering in view 1 automatic if possible 
        /// </summary>
        public bool isShowingInFirstView;
        /// <summary>
        /// SDK will do the share rendering in view 2 automatic if possible 
        /// </summary>
        public bool isShowingInSecondView;
        /// <summary>
        /// If sharing support remote control, it always be true now.
        /// </summary>
        public bool isCanBeRemoteControl;
    };
    public delegate void onChatMsgNotifcation(IChatMsgInfoDotNetWrap chatMsg);
    /// <summary>
    /// Takes no arguments, so a handler cannot tell from this call alone who is sharing or what
    /// content arrived.
    /// </summary>
    public delegate void onSharingContentStartRecving();
    /// <summary>
    /// userId has the same uint type as ViewableShareSource.userid, so the two can be compared
    /// directly.
    /// </summary>
    public delegate void onSharingSourceUserIDNotification(uint userId);
}
