Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen
    
    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event unregisterFormGroupCompleted As unregisterFormGroupCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveAssignedDoctorChangesCompleted As SaveAssignedDoctorChangesCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateAndSendZoomForPatVisitCompleted As CreateAndSendZoomForPatVisitCompletedEventHandler
        
        '''<remarks/>
        Public Event sendNotificationsCompleted As sendNotificationsCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerGetEventByIDCompleted As schedulerGetEventByIDCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerDeleteAppointmentCompleted As schedulerDeleteAppointmentCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerCreateAppointmentCompleted As schedulerCreateAppointmentCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerCUAvailabalSitesCompleted As schedulerCUAvailabalSitesCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerCUAsSpecialistCompleted As schedulerCUAsSpecialistCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerSpecialistsAvailCompleted As schedulerSpecialistsAvailCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerCUAvailabalReferralSpecialistsCompleted As schedulerCUAvailabalReferralSpecialistsCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerCUAvailabalSpecialistsCompleted As schedulerCUAvailabalSpecialistsCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerCUAvailabilityCompleted As schedulerCUAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerSUAvailabilityCompleted As schedulerSUAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerSUsAvailabilityCompleted As schedulerSUsAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerDeleteAvailabilityCompleted As schedulerDeleteAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerAddAvailabilityCompleted As schedulerAddAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerSpecialistPatientAccessCompleted As schedulerSpecialistPatientAccessCompletedEventHandler
        
        '''<remarks/>
        Public Event schedulerPatientReferralsCompleted As schedulerPatientReferralsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCategoryAllowOtherCompleted As GetCategoryAllowOtherCompletedEventHandler
        
        '''<remarks/>
        Public Event SetCategoryAllowOtherCompleted As SetCategoryAllowOtherCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCategoryCompleted As GetCategoryCompletedEventHandler
        
        '''<remarks/>
        Public Event removeCategoriesCompleted As removeCategoriesCompletedEventHandler
        
        '''<remarks/>
        Public Event saveCategoriesCompleted As saveCategoriesCompletedEventHandler
        
        '''<remarks/>
        Public Event PHAHeightWeightSubmitCompleted As PHAHeightWeightSubmitCompletedEventHandler
        
        '''<remarks/>
        Public Event PHAPregnancyTestSubmitCompleted As PHAPregnancyTestSubmitCompletedEventHandler
        
        '''<remarks/>
        Public Event PHAReviewedSubmitCompleted As PHAReviewedSubmitCompletedEventHandler
        
        '''<remarks/>
        Public Event getDOMReferralImagesCompleted As getDOMReferralImagesCompletedEventHandler
        
        '''<remarks/>
        Public Event CommitDocCSToolStateCompleted As CommitDocCSToolStateCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDocCSToolStateCompleted As GetDocCSToolStateCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVital_ComServerCompleted As GetVital_ComServerCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserDefaultSiteCompleted As GetUserDefaultSiteCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserSitesCompleted As GetUserSitesCompletedEventHandler
        
        '''<remarks/>
        Public Event SetCorvid19TestedCompleted As SetCorvid19TestedCompletedEventHandler
        
        '''<remarks/>
        Public Event UserIsAuthenticatedCompleted As UserIsAuthenticatedCompletedEventHandler
        
        '''<remarks/>
        Public Event uploadRemovedCompleted As uploadRemovedCompletedEventHandler
        
        '''<remarks/>
        Public Event addDICOM2Completed As addDICOM2CompletedEventHandler
        
        '''<remarks/>
        Public Event addDICOMCompleted As addDICOMCompletedEventHandler
        
        '''<remarks/>
        Public Event uploadCompleteCompleted As uploadCompleteCompletedEventHandler
        
        '''<remarks/>
        Public Event uploadCompleteNewCompleted As uploadCompleteNewCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUploadCompleted As GetUploadCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadCompleteNew2Completed As UploadCompleteNew2CompletedEventHandler
        
        '''<remarks/>
        Public Event getUploadPathCompleted As getUploadPathCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadFile2Completed As UploadFile2CompletedEventHandler
        
        '''<remarks/>
        Public Event UploadFileCompleted As UploadFileCompletedEventHandler
        
        '''<remarks/>
        Public Event updatePatientCompleted As updatePatientCompletedEventHandler
        
        '''<remarks/>
        Public Event XSLTransformCompleted As XSLTransformCompletedEventHandler
        
        '''<remarks/>
        Public Event createOEMRReferralCompleted As createOEMRReferralCompletedEventHandler
        
        '''<remarks/>
        Public Event accountRecoveryCompleted As accountRecoveryCompletedEventHandler
        
        '''<remarks/>
        Public Event matchPatientCompleted As matchPatientCompletedEventHandler
        
        '''<remarks/>
        Public Event loginUserCompleted As loginUserCompletedEventHandler
        
        '''<remarks/>
        Public Event setTokenCompleted As setTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event getTokenOwnerCompleted As getTokenOwnerCompletedEventHandler
        
        '''<remarks/>
        Public Event AddVitalsCompleted As AddVitalsCompletedEventHandler
        
        '''<remarks/>
        Public Event getPatientVitalsCompleted As getPatientVitalsCompletedEventHandler
        
        '''<remarks/>
        Public Event signalRforToggleConsultationCompleteExposedCompleted As signalRforToggleConsultationCompleteExposedCompletedEventHandler
        
        '''<remarks/>
        Public Event cornerStoneAuditCompleted As cornerStoneAuditCompletedEventHandler
        
        '''<remarks/>
        Public Event UnassignCUFromReferralCompleted As UnassignCUFromReferralCompletedEventHandler
        
        '''<remarks/>
        Public Event resetSessionCompleted As resetSessionCompletedEventHandler
        
        '''<remarks/>
        Public Event isVitalDeviceInUseCompleted As isVitalDeviceInUseCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLanguagesCompleted As GetLanguagesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetReligionsCompleted As GetReligionsCompletedEventHandler
        
    End Class
    
End Namespace
