Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DorlaVik.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property accept_still_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accept_still_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property accept_still_selected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accept_still_selected", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_still_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_still_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_still_selected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_still_selected", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_still_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_still_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Unable to connect to server. Please check your internet connectivity and try again.
        '''</summary>
        Friend ReadOnly Property Error_UnableToConnect() As String
            Get
                Return ResourceManager.GetString("Error_UnableToConnect", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Unable to initialize video capture module. Please check your video configuration and try again.
        '''</summary>
        Friend ReadOnly Property Error_UnableToInitializeVideoCapture() As String
            Get
                Return ResourceManager.GetString("Error_UnableToInitializeVideoCapture", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Unable to start video capture. Please check your configuration and try again.
        '''</summary>
        Friend ReadOnly Property Error_UnableToStartVideoCapture() As String
            Get
                Return ResourceManager.GetString("Error_UnableToStartVideoCapture", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Video device not installed. Please check your video configuration and try again.
        '''</summary>
        Friend ReadOnly Property Error_VideoDeviceNotInstalled() As String
            Get
                Return ResourceManager.GetString("Error_VideoDeviceNotInstalled", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Changing Video Device.....
        '''</summary>
        Friend ReadOnly Property Status_ChangingVideoDevice() As String
            Get
                Return ResourceManager.GetString("Status_ChangingVideoDevice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Connecting to remote WebCam.....
        '''</summary>
        Friend ReadOnly Property Status_ConnectingToRemote() As String
            Get
                Return ResourceManager.GetString("Status_ConnectingToRemote", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Remote view paused. Click Resume for remote video.
        '''</summary>
        Friend ReadOnly Property Status_PausedRemoteView() As String
            Get
                Return ResourceManager.GetString("Status_PausedRemoteView", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Self view paused. Click Resume for local video..
        '''</summary>
        Friend ReadOnly Property Status_PausedSelfView() As String
            Get
                Return ResourceManager.GetString("Status_PausedSelfView", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Remote View.....
        '''</summary>
        Friend ReadOnly Property Status_RemoteView() As String
            Get
                Return ResourceManager.GetString("Status_RemoteView", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Self View.....
        '''</summary>
        Friend ReadOnly Property Status_SelfView() As String
            Get
                Return ResourceManager.GetString("Status_SelfView", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Starting Video WebCam.....
        '''</summary>
        Friend ReadOnly Property Status_StartingVideo() As String
            Get
                Return ResourceManager.GetString("Status_StartingVideo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VideoError() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VideoError", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
