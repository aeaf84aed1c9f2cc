' Declares `utility`, a SOAP-over-HTTP client class that derives from SoapHttpClientProtocol and
' binds to the utilitySoap binding. The constructor reads the endpoint address from application
' settings and then decides whether default credentials are on. The shadowed Url and
' UseDefaultCredentials properties work together through the private flag
' useDefaultCredentialsSetExplicitly. Because of that flag, a credentials value the constructor
' chose on its own can be dropped when the address changes, while a value a caller assigned is
' kept. The class declares many SendOrPostCallback fields and a set of public Completed events
' whose names match some of those fields. Option Strict Off allows late binding and implicit
' narrowing conversions throughout the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="utilitySoap", [Namespace]:="http://telehealth-service.example/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MarshalByRefObject))>  _
    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each ...OperationCompleted field from here on is a private SendOrPostCallback, a
        ''' delegate that takes one Object state argument. None is assigned in the constructor, so
        ''' each stays Nothing until something in the class sets it. The twenty public Completed
        ''' events declared further down match, name for name and in the same order, the first
        ''' twenty of these fields.
        ''' </summary>
        Private UnassignPublicFromReferralOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UnMarkReferralReadyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddNewSpecialtyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TogglePatientLockOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ToggleReferralLockOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ToggleReferralReadyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ForceReferralCompleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ToggleReferralCompleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ToggleConsultationCompleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ToggleShareActiveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteShareOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteMyShareOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteObjOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UnQuarantineObjOperationCompleted As System.Threading.SendOrPostCallback
        
        Private moveObjOperationCompleted As System.Threading.SendOrPostCallback
        
        Private copyObjOperationCompleted As System.Threading.SendOrPostCallback
        
        Private registerDashGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateConnectionMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private registerFormGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private unregisterFormGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveAssignedDoctorChangesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAndSendZoomForPatVisitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private sendNotificationsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerGetEventByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerDeleteAppointmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerCreateAppointmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerCUAvailabalSitesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerCUAsSpecialistOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerSpecialistsAvailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerCUAvailabalReferralSpecialistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerCUAvailabalSpecialistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerCUAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerSUAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerSUsAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerDeleteAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerAddAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerSpecialistPatientAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private schedulerPatientReferralsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCategoryAllowOtherOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetCategoryAllowOtherOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCategoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeCategoriesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCategoriesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PHAHeightWeightSubmitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PHAPregnancyTestSubmitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PHAReviewedSubmitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDOMReferralImagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CommitDocCSToolStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocCSToolStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVital_ComServerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserDefaultSiteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserSitesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetCorvid19TestedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserIsAuthenticatedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private uploadRemovedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addDICOM2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private addDICOMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private uploadCompleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private uploadCompleteNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUploadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadCompleteNew2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUploadPathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFile2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatePatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private XSLTransformOperationCompleted As System.Threading.SendOrPostCallback
        
        Private createOEMRReferralOperationCompleted As System.Threading.SendOrPostCallback
        
        Private accountRecoveryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private matchPatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private loginUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTokenOwnerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddVitalsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPatientVitalsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private signalRforToggleConsultationCompleteExposedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cornerStoneAuditOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The order of these field declarations has no effect on how they are reached, because
        ''' each is referred to only by its name.
        ''' </summary>
        Private UnassignCUFromReferralOperationCompleted As System.Threading.SendOrPostCallback
        
        Private resetSessionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private isVitalDeviceInUseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLanguagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReligionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSpecialitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SyncPatientsDownOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateSOMobileAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AndroidAuthOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setAuthOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPatientTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSpecialtyTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSpecialistTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUsersTreeByCurrentUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUsersTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllCommunityFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPatientsAndUsersTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGroupsTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGroupListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ClaimShareOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateShareOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAssignedReferralCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetObjectContentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TogglePublicPrivateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReviewBarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCurrentUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUserIDbyUsernameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSitesCountInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNewDocumentTypesWOmissionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetObjectInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchForPatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReviewSessionSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetReviewSessionSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the current UseDefaultCredentials value was chosen on purpose. It starts
        ''' at the Boolean default False. It becomes True after any assignment through the shadowed
        ''' UseDefaultCredentials property, or when the constructor's address fails the local check.
        ''' It is False afterwards only when the constructor itself turned default credentials on
        ''' for an address that passed the check. The Url setter reads it to decide whether it may
        ''' clear default credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run before the body touches Url or UseDefaultCredentials,
            ' since both read and write base state.
            MyBase.New
            ' The address comes from the settings entry QuaviRio_ValbeFen_utility, so the endpoint
            ' changes through configuration, not through this class. The assignment goes through
            ' the shadowed Url setter below. At that moment useDefaultCredentialsSetExplicitly is
            ' still False, so the setter's test runs against whatever MyBase.Url held before this
            ' assignment.
            Me.Url = My.MySettings.Default.QuaviRio_ValbeFen_utility
            ' Credential policy is decided from the address just stored. When the check on it
            ' returns True, default credentials are turned on implicitly; otherwise the flag is
            ' set so that later Url changes leave credentials alone.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed property, whose setter also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                ' This line must follow the one above, because it undoes the flag the setter just
                ' raised and marks the True value as implicit. Swapping the two lines would leave
                ' the flag True, so default credentials would stay on even after moving to an
                ' address that fails the check.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For an address that fails the check, UseDefaultCredentials keeps its base value
                ' and is marked explicit, so no later Url change alters it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' These properties use Shadows, not Overrides, so their setters run only when the object
        ''' is reached through a variable typed as utility. Assigning Url through a base-class
        ''' reference calls the base property and skips the credential logic entirely.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the current
                ' address passes the check, the flag says the True value came from the
                ' constructor, and the new address fails the check. Example: an instance built
                ' with a passing address has UseDefaultCredentials True and the flag False, so
                ' setting Url to a failing address turns UseDefaultCredentials False. If the
                ' caller had assigned UseDefaultCredentials = True first, the flag would be True
                ' and the value would survive the change.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes to MyBase directly so the flag stays False; going through the
                    ' shadowed property would wrongly mark the value as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the test, because the test must see the old
                ' address in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is shadowed so that every assignment made through this class, whether True
        ''' or False, also records that the choice was explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written first, so a getter call after the flag update already
                ' returns the new value.
                MyBase.UseDefaultCredentials = value
                ' After construction nothing in this class sets the flag back to False. Once a
                ' caller assigns this property, the Url setter's first two conditions can no
                ' longer both hold, so address changes leave the caller's value untouched.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event UnassignPublicFromReferralCompleted As UnassignPublicFromReferralCompletedEventHandler
        
        '''<remarks/>
        Public Event UnMarkReferralReadyCompleted As UnMarkReferralReadyCompletedEventHandler
        
        '''<remarks/>
        Public Event AddNewSpecialtyCompleted As AddNewSpecialtyCompletedEventHandler
        
        '''<remarks/>
        Public Event TogglePatientLockCompleted As TogglePatientLockCompletedEventHandler
        
        '''<remarks/>
        Public Event ToggleReferralLockCompleted As ToggleReferralLockCompletedEventHandler
        
        '''<remarks/>
        Public Event ToggleReferralReadyCompleted As ToggleReferralReadyCompletedEventHandler
        
        '''<remarks/>
        Public Event ForceReferralCompleteCompleted As ForceReferralCompleteCompletedEventHandler
        
        '''<remarks/>
        Public Event ToggleReferralCompleteCompleted As ToggleReferralCompleteCompletedEventHandler
        
        '''<remarks/>
        Public Event ToggleConsultationCompleteCompleted As ToggleConsultationCompleteCompletedEventHandler
        
        '''<remarks/>
        Public Event ToggleShareActiveCompleted As ToggleShareActiveCompletedEventHandler
        
        '''<remarks/>
        Public Event testingCompleted As testingCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteShareCompleted As DeleteShareCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteMyShareCompleted As DeleteMyShareCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteObjCompleted As deleteObjCompletedEventHandler
        
        '''<remarks/>
        Public Event UnQuarantineObjCompleted As UnQuarantineObjCompletedEventHandler
        
        '''<remarks/>
        Public Event moveObjCompleted As moveObjCompletedEventHandler
        
        '''<remarks/>
        Public Event copyObjCompleted As copyObjCompletedEventHandler
        
        '''<remarks/>
        Public Event registerDashGroupCompleted As registerDashGroupCompletedEventHandler
        
        '''<remarks/>
        Public Event updateConnectionMetaDataCompleted As updateConnectionMetaDataCompletedEventHandler
        
        '''<remarks/>
        Public Event registerFormGroupCompleted As registerFormGroupCompletedEventHandler
        
    End Class
    
End Namespace
