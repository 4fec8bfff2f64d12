/*
 * Describes, as a WCF service contract with web HTTP attributes, the REST interface of a lock
 * device: version and lock sessions, door and relay control, camera control, biometric, user,
 * face, card and subject records, service logs, firmware and database uploads, and schedules. Each
 * method maps to one HTTP verb and URI template under /1.0. A channel built from this contract
 * turns a call into a request whose path and query come from the arguments and whose body, if any,
 * is the one remaining argument, sent as JSON or as a raw Stream. Most operations after the lock
 * section carry a lockUID argument as the lock_uid query value. The upload operations use paths
 * named start, continuos and done, which mark the opening, middle chunks and end of one transfer.
 */
using System;
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Web;

using AlraTo.Client.Packets;

namespace AlraTo.Client
{
    /// <summary>
    /// The interface has no access modifier, so it is internal to its assembly. WCF binds each
    /// argument to the template variable with the same name, so argument order does not shape the
    /// URI; GetDataBaseByIndex takes index before lockUID and still fills {index} and {lockUID}
    /// correctly. For example, Relay("L1", true, 5) becomes PUT
    /// /1.0/config/relay?lock_uid=L1&amp;forced=true&amp;duration=5. An argument that is not named
    /// in the template becomes the request body, and with the default bare body style there can be
    /// at most one such argument. RequestFormat only matters when a body exists.
    /// </summary>
    [ServiceContract]
    interface IRestClient
    {

        // II. Lock

        // 1.1 버전 조회

        [OperationContract]
        [WebGet(UriTemplate = "/1.0/version", ResponseFormat = WebMessageFormat.Json)]
        VersionResponseData GetVersion();
        // 2.1 잠금 시작

        [OperationContract(Name = "TryLock")]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/lock", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        LockResponseData TryLock(LockData data);
        // 2.3 강제 잠금 시작

        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/lock", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        LockResponseData StealLock(LockData data);
        // 2.5 잠금 해제

        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/lock/{lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        void Unlock(string lockUID);
        // 2.4 잠금 암호 변경

        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/lock/chpasswd", RequestFormat = WebMessageFormat.Json)]
        void ChangeLockPassword(LockAccountData data);
        // 2.6 heartbeat 전송

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/heartbeat")]
        void HeartBeat();

        // III. Config
        // 3.0 문상태 조회

        [OperationContract]
        [WebGet(UriTemplate = "/1.0/config/curDoorStatus?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CurDoorStatusResponseData CurDoorStatus(string lockUID);
        // 3.1 출입문 상태 조회

        [OperationContract]
        [WebGet(UriTemplate = "/1.0/config/door-status?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        DoorStatusResponseData GetDoorStatus(string lockUID);
        // 3.2 계전기 제어

        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/config/relay?lock_uid={lockUID}&forced={forced}&duration={duration}", RequestFormat = WebMessageFormat.Json)]
        void Relay(string lockUID, bool forced, int duration);
        // 3.3 기본 설정 정보 조회 설정

        [OperationContract]
        [WebGet(UriTemplate = "/1.0/config/{title}/{type}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        ConfigData GetConfig(string lockUID, string title, string type);

        /// <summary>
        /// Sends PUT to the same URI that GetConfig reads with GET, so a value read for a
        /// title/type pair can be changed and written back to that pair. title and type fill path
        /// segments and lockUID fills the query. configData is the only argument not in the
        /// template, so it goes out as the JSON body. The explicit Name fixes the operation name as
        /// SetConfig.
        /// </summary>
        [OperationContract(Name = "SetConfig")]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/config/{title}/{type}?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void SetConfig(string lockUID, string title, string type, ConfigData configData);
        // 3.4 카메라 설정 조회 설정

        [OperationContract]
        [WebGet(UriTemplate = "/1.0/camera?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CameraConfigurationData GetCameraConfig(string lockUID);

        /// <summary>
        /// Posts a CameraConfigurationData body, the same type GetCameraConfig reads from a GET on
        /// this URI. The reply is read as CameraControlResponseData, which the camera start, stop,
        /// face and template operations also return. Only lockUID travels in the URI; the whole
        /// configuration is carried in the JSON body.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData SetCameraConfig(string lockUID, CameraConfigurationData cameraConfiguration);
        // 3.5 알고리즘 빌드 정보 조회
        
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/neoface?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        UMXControlResponseData GetCameraTestData(string lockUID);
        // 3.6 RF 출력 제어

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/control/card/start?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        void StartReadCard(string lockUID);

        /// <summary>
        /// Counterpart of StartReadCard: it uses the same path prefix with stop in place of start
        /// and is also a POST with no body. The method returns void, so the declared JSON response
        /// format has nothing to deserialize into. GetCardData reads the card result through its
        /// own data path.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/control/card/stop?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        void StopReadCard(string lockUID);
        // 3.7 카드 상태 초기화

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/control/apb/clearall?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        void ClearAPBStatusAll(string lockUID);

        /// <summary>
        /// Clears the APB status of the single entry named by id, which fills the {id} path
        /// segment. ClearAPBStatusAll instead posts to clearall with only lock_uid. id is a string,
        /// so the caller formats it. Neither call sends a body.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/control/apb/clear/{id}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        void ClearAPBStatus(string lockUID, string id);
        // 3.7.1 카드 상태 읽기

        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/control/card/data?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CardData GetCardData(string lockUID);
        
        // 3.8 설정 변경 제어
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/control?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        void RequestSetControl(string lockUID, ControlData data);
        // 3.9 출입문 제어

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/control/manual?lock_uid={lockUID}&operation={operation}", ResponseFormat = WebMessageFormat.Json)]
        void SetManualOperation(string lockUID, int operation);

        // 3.9.1 출입문 제어 상태 읽기
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/control/manual?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        ManualOperationData GetManualOperationStatus(string lockUID);
        // 3.10 카메라 제어
        
        // 3.10.1 실행
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/start?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData StartCamera(string lockUID);

        // 3.10.1 실행
        [OperationContract(Name = "StartCameraWithModes")]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/start?lock_uid={lockUID}&face_mode={faceMode}&glasses_mode={glassesMode}&both_eye_mode={bothEyeMode}&either_eye_mode={eitherEyeMode}&streaming_mode={streamingMode}&recog_mode={recogMode}&yuvsub2={yuvSub2}&face_yuvsub2={faceYuvSub2}", ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData StartCamera(string lockUID, bool faceMode, bool glassesMode, bool bothEyeMode, bool eitherEyeMode, bool streamingMode, bool recogMode, bool yuvSub2, bool faceYuvSub2);
        // 3.10.2 중지
        
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/stop?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData StopCamera(string lockUID);
        // 3.10.6 카메라 얼굴 분석 시작

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/start_face?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData StartFaceCamera(string lockUID, FaceData bigOffFaceData);
        // 3.10.3 템플릿 검출
        
        [OperationContract(Name = "MatchTemplate")]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/start/matchtemplate/{seqUID}?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData MatchTemplate(string lockUID, string seqUID, SubjectData subjectData);
        // 3.10.4 카메라 전원 끄기

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/poweroff?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        void PowerOff(string lockUID);
        // 3.10.5 카메라 초기화

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/reboot?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        void Reboot(string lockUID);

        /// <summary>
        /// Places date in a path segment rather than in the query, so the device receives it as
        /// part of the path. The contract fixes no format for it, so the caller must produce text
        /// the device accepts. lockUID stays in the query. RequestFormat is set, but no argument is
        /// left over for a body, so the POST goes out empty. GetLogsFromDate and the special-day
        /// lookups also pass dates as plain strings.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/setDeviceTime/{date}?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        void SetDeviceTime(string lockUID, string date);
        // 3.10.7 광각 이미지 캡처

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/camera/control/wide?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData CaptureWideViewImage(string lockUID);
        
        // 3.10.8 카메라 제어 상태 읽기
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/camera/control?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CameraControlResponseData GetCameraControlStatus(string lockUID);

        // IV. Data
        // 4.1.1 생체인증정보 (ver1)
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/biometric-data/ver1?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<BiometricData> GetBiometricDataVer1(string lockUID);
        // 4.1 생체인증정보
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/biometric-data?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<BiometricData> GetBiometricData(string lockUID);

        // 4.2 생체인증정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/biometric-data/{id}?lock_uid={lockUID}")]
        void DeleteBiometricData(string lockUID, string id);
        // 4.3 카메라 입력화면
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/preview?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        PreviewResponseData GetPreviewData(string lockUID);

        /// <summary>
        /// Fetches only the selected-face preview, whereas GetPreviewData reads /1.0/preview.
        /// DeleteAllSelectedFacePreviewData uses this same URI with DELETE, so the read and the
        /// delete differ only in their HTTP method.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/preview/selected-face?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        SelectedFacePreviewResponseData GetSelectedFacePreviewData(string lockUID);
        // 4.4 카메라 입력이미지 전체삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/preview/selected-face?lock_uid={lockUID}")]
        void DeleteAllSelectedFacePreviewData(string lockUID);
        // 4.5 이미지 저장

        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/biometric-data/save-8bmp?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void SaveBMP8ImageToDevice(string lockUID, ImageToSaveData imageToSaveData);

        /// <summary>
        /// Has the same shape as SaveBMP8ImageToDevice: both PUT an ImageToSaveData JSON body with
        /// lockUID in the query. Only the last path segment, save-24bmp rather than save-8bmp,
        /// tells the device which bitmap depth to write. A caller who switches depth therefore
        /// changes the method called, not the payload type.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/biometric-data/save-24bmp?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void SaveBMP24ImageToDevice(string lockUID, ImageToSaveData imageToSaveData);
        // 4.6 파일 저장/읽기
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/biometric-data/save-file?lock_uid={lockUID}&filename={filename}", RequestFormat = WebMessageFormat.Json)]
        void SaveFileToDevice(string lockUID, string filename, FileData file);

        /// <summary>
        /// Reads back a file that SaveFileToDevice stored under the same filename query value. It
        /// is declared with WebInvoke and Method GET instead of WebGet, which produces the same GET
        /// request. Because a GET carries no body, every argument must appear in the template, and
        /// here both lockUID and filename do. The reply is deserialized from JSON into FileData,
        /// the same type SaveFileToDevice sends.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/biometric-data/load-file?lock_uid={lockUID}&filename={filename}", ResponseFormat = WebMessageFormat.Json)]
        FileData LoadFileFromDevice(string lockUID, string filename);
        // 4.7 인증 기록
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/match-data?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<MatchData> GetMatchData(string lockUID);
        // 4.8 인증 기록 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/match-data/{id}?lock_uid={lockUID}")]
        void DeleteMatchData(string lockUID, string id);
        // V. Subject
        // 5.1.0 기본 정보 행 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/user-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void AddUserInfo(string lockUID, UserInfoData userInfoData);

        /// <summary>
        /// This overload keeps the default operation name GetAllUserInfo. The overload below adds
        /// pageSize and therefore needs its own Name, GetAllUserInfoWithPageSize, because two WCF
        /// operations in one contract cannot share a name. This form omits page_size and leaves the
        /// page length to the device. For example, GetAllUserInfo("L1", 2) requests
        /// /1.0/user-info?lock_uid=L1&amp;page=2.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/user-info?lock_uid={lockUID}&page={page}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<UserInfoData> GetAllUserInfo(string lockUID, int page);
        
        // 5.1.1기본 정보 리스트
        [OperationContract(Name = "GetAllUserInfoWithPageSize")]
        [WebGet(UriTemplate = "/1.0/user-info?lock_uid={lockUID}&page={page}&page_size={pageSize}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<UserInfoData> GetAllUserInfo(string lockUID, int page, int pageSize);
        // 5.1.2기본 정보 읽기 (UUID)
        [OperationContract(Name = "GetUserInfoWithUUID")]
        [WebGet(UriTemplate = "/1.0/user-info/uuid/{uuid}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        UserInfoData GetUserInfoByUUID(string lockUID, string uuid);
        // 5.1.3기본 정보 읽기 (Card)
        [OperationContract(Name = "GetUserInfoWithCard")]
        [WebGet(UriTemplate = "/1.0/user-info/card/{card}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        UserInfoData GetUserInfoByCard(string lockUID, string card);
        // 5.1.4기본 정보 삭제 (UUID)
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/user-info/uuid/{uuid}?lock_uid={lockUID}")]
        void DeleteUserInfoByUUID(string lockUID, string uuid);
        // 5.1.7기본 정보 수정 (UUID)
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/user-info/uuid/{uuid}?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateUserInfoByUUID(string lockUID, string uuid, UserInfoData userInfo);

        /// <summary>
        /// Unlike UpdateUserInfoByUUID, this URI has no uuid segment. Only lockUID reaches the
        /// device through the query; everything else about the change is carried in the
        /// UserScheduleDataEx JSON body.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/user-info/schedule?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateUserSchedule(string lockUID, UserScheduleDataEx userInfo);
        // 5.2.0인증 기간 정보 읽기
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/user-auth-period/uuid/{uuid}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        UserAuthPeriodData GetUserAuthPeriod(string lockUID, string uuid);
        // 5.2.1인증 기간 정보 저장
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/user-auth-period?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void SetUserAuthPeriod(string lockUID, UserAuthPeriodData data);
        // 5.2.2인증 기간 정보 수정
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/user-auth-period?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateUserAuthPeriod(string lockUID, UserAuthPeriodData data);
        // 5.2.3인증 기간 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/user-auth-period/uuid/{uuid}?lock_uid={lockUID}")]
        void DeleteUserAuthPeriod(string lockUID, string uuid);
        // 5.3.5얼굴 정보 행 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/faces?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void AddFace(string lockUID, FaceData faceData);

        /// <summary>
        /// Pages through face records and leaves the page length to the device.
        /// GetFacesWithPageSize adds page_size, and GetFacesWithUUID switches to a path id. All
        /// three overloads share the C# name GetFaces, and this one keeps the default operation
        /// name, so the other two need explicit Names. The argument types decide which overload
        /// runs: an int second argument selects paging, and a string selects the id lookup.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/faces?lock_uid={lockUID}&page={page}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<FaceData> GetFaces(string lockUID, int page);

        // 5.3.1얼굴 정보 리스트
        [OperationContract(Name = "GetFacesWithPageSize")]
        [WebGet(UriTemplate = "/1.0/faces?lock_uid={lockUID}&page={page}&page_size={pageSize}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<FaceData> GetFaces(string lockUID, int page, int pageSize);
        // 5.3.2얼굴 정보 읽기(UUID)
        [OperationContract(Name = "GetFacesWithUUID")]
        [WebGet(UriTemplate = "/1.0/faces/{id}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<FaceData> GetFaces(string lockUID, string id);

        /// <summary>
        /// Adds subId to the /faces/{id} path that GetFacesWithUUID uses and returns a single
        /// FaceData instead of a collection; the id and subId pair selects one entry. DeleteFace
        /// and UpdateFace address a face with the same id and subId pair, and UpdateFace also sends
        /// the new FaceData as its JSON body.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/faces/{id}?lock_uid={lockUID}&subId={subId}", ResponseFormat = WebMessageFormat.Json)]
        FaceData GetFace(string lockUID, string id, int subId);
        // 5.3.3얼굴 정보 삭제(UUID)
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/faces/{id}?lock_uid={lockUID}&subId={subId}")]
        void DeleteFace(string lockUID, string id, int subId);
        // 5.3.4얼굴 정보 수정
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/faces/{id}?lock_uid={lockUID}&subId={subId}", RequestFormat = WebMessageFormat.Json)]
        void UpdateFace(string lockUID, string id, int subId, FaceData faceData);
        // 5.4.6 카드 정보 읽기
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/cards/{uuid}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        UserCardDatas GetUserCards(string lockUID, string uuid);
        // 5.4.5 카드 정보 행 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/cards?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        void AddUserCards(string lockUID, UserCardDatas data);
        // 5.4.6 카드 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/cards/{uuid}?lock_uid={lockUID}")]
        void DeleteUserCards(string lockUID, string uuid);

        // 5.7 대상자 레코드 버전
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/subjects/record-version?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        SubjectRecordVersionData GetSubjectRecordVersion(string lockUID);
        // 5.8 사용자 목록
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/subjects/user/list?lock_uid={lockUID}&page={page}&page_size={pageSize}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<UserSimpleData> GetUserList(string lockUID, int page, int pageSize);
        // 5.5 중복 템플릿 확인
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/subjects/is-exist/template?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        DupUUIDResponseData IsExistTemplate(string lockUID, SubjectData subjectData);
        // 5.2.5 대상자 정리

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/subjects/vacuum?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void VacuumService(string lockUID);
        // 5.2.1 대상자 행 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/subjects?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void AddSubject(string lockUID, SubjectData subjectData);
        // 5.2.1 대상자 리스트
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/subjects?lock_uid={lockUID}&page={page}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<SubjectData> GetSubjects(string lockUID, int page);

        /// <summary>
        /// Named GetSubjectsWithPageSize to keep it distinct from the two-argument GetSubjects
        /// above. For example, GetSubjects("L1", 3, 50) requests
        /// /1.0/subjects?lock_uid=L1&amp;page=3&amp;page_size=50. GetUserList uses the same page
        /// and page_size query pair on a different path, with UserSimpleData as its element type.
        /// </summary>
        [OperationContract(Name = "GetSubjectsWithPageSize")]
        [WebGet(UriTemplate = "/1.0/subjects?lock_uid={lockUID}&page={page}&page_size={pageSize}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<SubjectData> GetSubjects(string lockUID, int page, int pageSize);
        // 5.2.2 대상자 읽기
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/subjects/{id}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        SubjectData GetSubject(string lockUID, string id);
        // 5.2.3 대상자 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/subjects/{id}?lock_uid={lockUID}")]
        void DeleteSubject(string lockUID, string id);
        // 5.2.4 대상자 수정
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/subjects/{id}?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateSubject(string lockUID, string id, SubjectData subjectData);
        /// <summary>
        /// Posts a UserData JSON body to /1.0/user, a path separate from the subjects and user-info
        /// endpoints. The argument is named subjectData, but its type is UserData, and only the
        /// type decides what gets serialized.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/user?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void AddUser(string lockUID, UserData subjectData);

        /// <summary>
        /// Deletes by uuid on the /user path that AddUser posts to. The uuid fills a path segment,
        /// and no body is sent.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/user/{uuid}?lock_uid={lockUID}")]
        void DeleteUser(string lockUID, string uuid);
        // 5.6.1 서비스 로그 row
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/{id}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        LogEntryData GetLogByID(string lockUID, string id);
        // 5.6.2 서비스 로그 list
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs?lock_uid={lockUID}&page={page}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<LogEntryData> GetLogs(string lockUID, int page);
        // 5.6.3 서비스 로그 범위 (ID)
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/from/to?lock_uid={lockUID}&page={page}&min={fromId}&max={toId}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<LogEntryData> GetLogsFromToID(string lockUID, int page, int fromId, int toId);
        
        /// <summary>
        /// Fixes page=1 and order=desc as literal text in the template, so only pageSize varies.
        /// For example, GetLatestLogs("L1", 20) requests
        /// /1.0/logs?lock_uid=L1&amp;page=1&amp;page_size=20&amp;order=desc. It shares the /logs
        /// path with GetLogs, which takes any page and sends no order. Because these values are
        /// literals in the attribute, changing the page or the order means editing the template.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs?lock_uid={lockUID}&page=1&page_size={pageSize}&order=desc", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<LogEntryData> GetLatestLogs(string lockUID, int pageSize);
        // 5.6.4 날짜 이후 서비스 로그
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/from/date/{date}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<LogEntryData> GetLogsFromDate(string lockUID, string date);
        // 5.6.5 기간 서비스 로그
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/fromto/{fromDate}/{toDate}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<LogEntryData> GetLogsFromToDate(string lockUID, string fromDate, string toDate);
        // 5.6.5 기간 서비스 로그 (유형)
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/fromto/{dataType}/{fromDate}/{toDate}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<LogEntryData> GetLogsFromToDateForLogType(string lockUID, string dataType, string fromDate, string toDate);
        // 5.6.11전체 로그 수
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/count?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        LogCountData GetLogCount(string lockUID);
        // 5.6.12 기간 로그 수
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/count/{fromDate}/{toDate}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        LogCountData GetLogCountFromToDate(string lockUID, string fromDate, string toDate);
        // 5.6.11 기간 로그 수 (유형)
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/logs/count/{dataType}/{fromDate}/{toDate}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        LogCountData GetLogCountFromToDateForType(string lockUID, string dataType, string fromDate, string toDate);
        // 5.6.7 로그 정리

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/logs/vacuum?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void VacuumServiceLog(string lockUID);
        //5.6.8 범위 로그 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/logs?lock_uid={lockUID}&min={fromId}&max={toId}")]
        void DeleteLogFromToID(string lockUID, int fromId, int toId);
        // 5.6.9 로그 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/logs/{id}?lock_uid={lockUID}")]

        void DeleteLogByID(string lockUID, string id);
        // 5.6.10 전체 로그 삭제

        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/logs/db?lock_uid={lockUID}")]
        void DeleteServiceLogDB(string lockUID);
        // II. 펌웨어 업데이트

        // 2.1 펌웨어에 대한 업데이트 시작

        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/update/start?lock_uid={lockUID}")]
        void StartUpdateFW(string lockUID);
        // 2.3 파일 데이터를 업데이트 한 후 펌웨어의 업데이트
        
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/update/continuos/{size}?lock_uid={lockUID}")]
        void SendDataForUpdateFW(string lockUID, string size, Stream data);

        /// <summary>
        /// Ends the firmware upload whose earlier steps are StartUpdateFW on update/start and
        /// SendDataForUpdateFW on update/continuos/{size}. The database upload follows the same
        /// start, continuos and done pattern under /database. size and totalSize are strings placed
        /// in path segments, so the caller formats the numbers. data is a Stream, which WCF sends
        /// as the raw request body rather than serializing it as JSON. Unlike the earlier steps,
        /// this step reads a JSON FileData reply.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/update/done/{size}/{totalSize}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        FileData SendLastDataForUpdateFW(string lockUID, string size, string totalSize, Stream data);
        
        // 펌웨어 강제 업데이트
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/update/start?lock_uid={lockUID}")]
        void StartForceUpdateFW(string lockUID);

        /// <summary>
        /// The forced-update steps reuse the exact paths of the normal firmware update and differ
        /// only in using PUT instead of POST. This matches the split between TryLock (POST) and
        /// StealLock (PUT) on /1.0/lock. As in the normal update, size goes in a path segment and
        /// the Stream chunk is sent as the raw body.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/update/continuos/{size}?lock_uid={lockUID}")]
        void SendDataForForceUpdateFW(string lockUID, string size, Stream data);

        /// <summary>
        /// Final step of the forced transfer begun by StartForceUpdateFW. It uses the same size and
        /// totalSize path segments and Stream body as SendLastDataForUpdateFW but is sent with PUT.
        /// Its FileData reply is read as JSON.
        /// </summary>
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/update/done/{size}/{totalSize}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        FileData SendLastDataForForceUpdateFW(string lockUID, string size, string totalSize, Stream data);

        // 7. 스케줄 관리
        // 7.1.0 스케줄 유형
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleTypeData> GetScheduleTypes(string lockUID);
        // 7.1.5 스케줄 유형 정보
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}&st_idx={st_idx}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleTypeData> GetScheduleTypeByID(string lockUID, int st_idx);
        // 7.1.6 스케줄 유형 하위 정보
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}&st_idx={st_idx}&sti_idx={sti_idx}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleTypeData> GetScheduleTypeByIdx(string lockUID, int st_idx, int sti_idx);
        // 7.1.1 스케줄 유형 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleTypeData> AddScheduleTypes(string lockUID, ScheduleTypeDataEx data);
        // 7.1.2 스케줄 유형 수정
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateScheduleType(string lockUID, ScheduleTypeData data);
        // 7.1.3 스케줄 유형 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleTypes(string lockUID);
        // 7.1.7 스케줄 유형 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}&st_idx={st_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleTypeByID(string lockUID, int st_idx);
        // 7.1.8 스케줄 유형 하위 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}&st_idx={st_idx}&sti_idx={sti_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleTypeByIdx(string lockUID, int st_idx, int sti_idx);

        // 7.2.0 스케줄 정보
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleInfoData> GetScheduleInfos(string lockUID);
        // 7.2.5 스케줄 정보 
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}&sc_idx={sc_idx}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleInfoData> GetScheduleInfoByID(string lockUID, int sc_idx);
        // 7.2.6 스케줄 하위 정보
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}&sc_idx={sc_idx}&si_idx={si_idx}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleInfoData> GetScheduleInfoByIdx(string lockUID, int sc_idx, int si_idx);
        // 7.2.1 스케줄 정보 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleInfoData> AddScheduleInfos(string lockUID, ScheduleInfoDataEx data);
        // 7.2.2 스케줄 정보 수정
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateScheduleInfo(string lockUID, ScheduleInfoData data);
        // 7.2.3 스케줄 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleInfos(string lockUID);
        // 7.2.7 스케줄 정보의 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}&sc_idx={sc_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleInfoByID(string lockUID, int sc_idx);
        // 7.2.8 스케줄 하위 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}&sc_idx={sc_idx}&si_idx={si_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleInfoByIdx(string lockUID, int sc_idx, int si_idx);

        // 7.3.0 특별일
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<SpecialDayData> GetSpecialDays(string lockUID);
        // 7.3.5 특별일 정보
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}&sd_type={type}&uuid={uuid}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<SpecialDayData> GetSpecialDay(string lockUID, string type, string uuid);
        // 7.3.6 특별일 정보 (날짜)
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}&sd_type={type}&uuid={uuid}&sd_date={date}", ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<SpecialDayData> GetSpecialDayByDate(string lockUID, string type, string uuid, string date);
        // 7.3.1 특별일 추가
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<SpecialDayData> AddSpecialDays(string lockUID, SpecialDayDataEx data);
        // 7.3.2 특별일 수정
        [OperationContract]
        [WebInvoke(Method = "PUT", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}", RequestFormat = WebMessageFormat.Json)]
        void UpdateSpecialDay(string lockUID, SpecialDayData data);
        // 7.3.3 특별일 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}&sd_type={sd_type}&uuid={uuid}", RequestFormat = WebMessageFormat.Json)]
        void DeleteSpecialDay(string lockUID, string sd_type, string uuid);
        // 7.3.7 특별일 날짜 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/specialday-info?lock_uid={lockUID}&sd_type={sd_type}&uuid={uuid}&sd_date={sd_date}", RequestFormat = WebMessageFormat.Json)]
        void DeleteSpecialDayByDate(string lockUID, string sd_type, string uuid, string sd_date);

        // 장치 스케줄에 상호 업데이트
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/schedule/device-schedule?lock_uid={lockUID}&sc_idx={sc_idx}", RequestFormat = WebMessageFormat.Json)]
        void UpdateDeviceSchedule(string lockUID, int sc_idx);

        // 7.4.1 스케줄 정보 초기화
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/all?lock_uid={lockUID}")]
        void DeleteAllSchedule(string lockUID);
        // 8. 데모
        [OperationContract]
        [WebInvoke(Method = "GET", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}&sti_idx={sti_idx}", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        CommonCollectionResponseData<ScheduleTypeData> GetScheduleType_Demo(string lockUID, int sti_idx);
        // 8.1 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/type-info?lock_uid={lockUID}&sti_idx={sti_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleType_Demo(string lockUID, int sti_idx);
        // 8.2 스케줄의 제거
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}&sc_idx={sc_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleInfo_Demo(string lockUID, int sc_idx);
        // 8.3 스케줄 하위 정보 삭제
        [OperationContract]
        [WebInvoke(Method = "DELETE", UriTemplate = "/1.0/schedule/schedule-info?lock_uid={lockUID}&sc_idx={sc_idx}&si_idx={si_idx}", RequestFormat = WebMessageFormat.Json)]
        void DeleteScheduleInfoByIdx_Demo(string lockUID, int sc_idx, int si_idx);

        // 5.13 데이터베이스 크기
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/database/size?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        DatabaseResponseData GetDataBaseSize(string lockUID);
        // 5.2 데이터베이스 전체 조회 
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/database?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        DatabaseResponseData GetDataBase(string lockUID);
        // 5.3 부분 데이터베이스 조회
        [OperationContract]
        [WebGet(UriTemplate = "/1.0/database/partial/{index}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        DatabaseResponseData GetDataBaseByIndex(string index, string lockUID);
        // 5.4 데이터베이스 업데이트 시작
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/database/start?lock_uid={lockUID}")]
        void StartUpdateDB(string lockUID);
        // 5.5 파일 데이터를 업데이트 한 후 데이터베이스 업데이트
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/database/continuos/{size}?lock_uid={lockUID}")]
        void SendDataForUpdateDB(string lockUID, string size, Stream data);
        // 5.11 데이터 업데이트 데이터베이스 종료
        [OperationContract]
        [WebInvoke(Method = "POST", UriTemplate = "/1.0/database/done/{size}/{totalSize}?lock_uid={lockUID}", ResponseFormat = WebMessageFormat.Json)]
        FileData SendLastDataForUpdateDB(string lockUID, string size, string totalSize, Stream data);

        // 6. 테스트

        [OperationContract]
        [WebGet(UriTemplate = "/1.0/test", ResponseFormat = WebMessageFormat.Json)]
        void Test();
    }
}
