/*
 * Defines the data contracts that map user records to and from JSON through DataContract
 * serialization. UserData is the full record with names, Wiegand values, eye templates as strings,
 * faces and cards. UserInfoData carries the same access fields without the biometric data, and the
 * remaining classes carry schedules, short user listings, a duplicate-check result and a record
 * version. Property names matter only to the code: the JSON uses the Name given in each DataMember
 * attribute.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ServiceModel;
using AlraTo.Client.Entities;

namespace AlraTo.Client.Packets
{
    /// <summary>
    /// The keys must match the JSON exactly, so spellings such as indivisual stay as they are.
    /// Renaming a property leaves the JSON unchanged, while changing a Name changes the key.
    /// </summary>
    [DataContract]
    class UserData
    {
        [DataMember(Name = "user_uuid")]
        public string UserUUID { get; set; }

        [DataMember(Name = "record_version")]
        public int RecordVersion { get; set; }

        [DataMember(Name = "first_name")]
        public string FirstName { get; set; }

        [DataMember(Name = "last_name")]
        public string LastName { get; set; }

        [DataMember(Name = "match_until")]
        public string MatchUntil { get; set; }

        [DataMember(Name = "wiegand_facility")]
        public int WiegandFacility { get; set; }

        [DataMember(Name = "wiegand_site")]
        public int WiegandSite { get; set; }

        [DataMember(Name = "wiegand_code")]
        public int WiegandCode { get; set; }

        [DataMember(Name = "wiegand_custom")]
        public string WiegandCustom { get; set; }

        /// <summary>
        /// Both eye templates are carried as strings in the JSON, not as byte arrays.
        /// </summary>
        [DataMember(Name = "left_eye_template")]
        public string LeftEyeTemplate { get; set; }

        [DataMember(Name = "right_eye_template")]
        public string RightEyeTemplate { get; set; }

        [DataMember(Name = "access_allowed")]
        public bool AccessAllowed { get; set; }

        [DataMember(Name = "left_image_path")]
        public string LeftImagePath { get; set; }

        [DataMember(Name = "right_image_path")]
        public string RightImagePath { get; set; }

        /// <summary>
        /// No Name is given, so the key is the property name itself, faces; the same holds for
        /// cards below.
        /// </summary>
        [DataMember]
        public List<UserFaceData> faces { get; set; }

        [DataMember(Name = "card")]
        public string Card { get; set; }

        [DataMember(Name = "pin")]
        public string Pin { get; set; }

        [DataMember(Name = "admin")]
        public int Admin { get; set; }

        [DataMember(Name = "group_index")]
        public int GroupIndex { get; set; }

        [DataMember(Name = "by_pass_card")]
        public int ByPassCard { get; set; }

        [DataMember(Name = "indivisual")]
        public int Indivisual { get; set; }

        [DataMember(Name = "three_out_status")]
        public int ThreeOutStatus { get; set; }

        [DataMember(Name = "three_out_access_allowed")]
        public int ThreeOutAccessAllowed { get; set; }

        [DataMember(Name = "job_code")]
        public int JobCode { get; set; }

        [DataMember(Name = "time_schedule_code")]
        public int TimeScheduleCode { get; set; }

        [DataMember(Name = "apb_status")]
        public int APBStatus { get; set; }

        [DataMember(Name = "message")]
        public string Message { get; set; }

        [DataMember]
        public List<UserCardData> cards { get; set; }
    }

    /// <summary>
    /// One element of UserData.faces. The feature itself is a string, while its size is a long
    /// under face_feature_size.
    /// </summary>
    [DataContract]
    class UserFaceData
    {
        [DataMember(Name = "sub_id")]
        public int SubID { get; set; }

        [DataMember(Name = "face_eye_width")]
        public int FaceEyeWidth { get; set; }

        [DataMember(Name = "face_feature_size")]
        public long FaceFeatureSize { get; set; }

        [DataMember(Name = "face_frontal_score")]
        public double FaceFrontalScore { get; set; }

        [DataMember(Name = "face_left_eye_x")]
        public int FaceLeftEyeX { get; set; }

        [DataMember(Name = "face_right_eye_x")]
        public int FaceRightEyeX { get; set; }

        [DataMember(Name = "face_roll")]
        public double FaceRoll { get; set; }

        [DataMember(Name = "face_score")]
        public double FaceScore { get; set; }

        [DataMember(Name = "face_LED_state")]
        public int FaceLEDState { get; set; }

        [DataMember(Name = "face_feature")]
        public string FaceFeature { get; set; }
    }

    [DataContract]
    class UserCardData
    {
        [DataMember(Name = "sub_id")]
        public int SubID { get; set; }

        [DataMember(Name = "card")]
        public string Card { get; set; }

        [DataMember(Name = "remarks")]
        public string Remark { get; set; }
    }

    /// <summary>
    /// A schedule list, with its count under size and the entries under users.
    /// </summary>
    [DataContract]
    class UserScheduleDataEx
    {
        [DataMember(Name = "size")]
        public int ItemSize { get; set; }

        [DataMember(Name = "users")]
        public UserScheduleData[] users { get; set; }
    }

    /// <summary>
    /// Here the user UUID is under the key id, not user_uuid as in the other contracts, and the
    /// schedule is under time_schedule_code.
    /// </summary>
    [DataContract]
    class UserScheduleData
    {
        [DataMember(Name = "id")]
        public string UserUUID { get; set; }

        [DataMember(Name = "time_schedule_code")]
        public int Schedule { get; set; }
    }

    /// <summary>
    /// A short form of a user, with only the UUID and a name under user_name.
    /// </summary>
    [DataContract]
    class UserSimpleData
    {
        [DataMember(Name = "user_uuid")]
        public string UserUUID { get; set; }

        [DataMember(Name = "user_name")]
        public string UserName { get; set; }
    }


    /// <summary>
    /// Has the same access fields as UserData, under the same keys, but no names, templates, faces
    /// or cards. A change to a key in one class is not carried over to the other.
    /// </summary>
    [DataContract]
    class UserInfoData
    {
        [DataMember(Name = "user_uuid")]
        public string UserUUID { get; set; }

        [DataMember(Name = "card")]
        public string Card { get; set; }

        [DataMember(Name = "pin")]
        public string Pin { get; set; }

        [DataMember(Name = "admin")]
        public int Admin { get; set; }

        [DataMember(Name = "group_index")]
        public int GroupIndex { get; set; }

        [DataMember(Name = "by_pass_card")]
        public int ByPassCard { get; set; }

        [DataMember(Name = "indivisual")]
        public int Indivisual { get; set; }

        [DataMember(Name = "three_out_status")]
        public int ThreeOutStatus { get; set; }

        [DataMember(Name = "three_out_access_allowed")]
        public int ThreeOutAccessAllowed { get; set; }

        [DataMember(Name = "job_code")]
        public int JobCode { get; set; }

        [DataMember(Name = "time_schedule_code")]
        public int TimeScheduleCode { get; set; }

        [DataMember(Name = "apb_status")]
        public int APBStatus { get; set; }

        [DataMember(Name = "message")]
        public string Message { get; set; }
    }

    /// <summary>
    /// The member is internal, but DataContractSerializer still reads and writes it because of the
    /// DataMember attribute.
    /// </summary>
    [DataContract]
    class DupUUIDResponseData
    {
        [DataMember(Name = "duplicate_uuid")]
        internal string duplicateUUID { get; set; }
    }

    /// <summary>
    /// Carries only the record version, under record_version.
    /// </summary>
    [DataContract]
    class SubjectRecordVersionData
    {
        [DataMember(Name = "record_version")]
        public int RecordVersion { get; set; }
    }
}
