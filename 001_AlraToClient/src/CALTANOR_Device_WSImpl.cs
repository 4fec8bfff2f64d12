/*
 * Mirrors native structures for marshaling to and from native code: three layouts of biometric
 * capture records and their five-slot collections, camera configuration and control blocks, card
 * data, match results, configuration values, control commands, door status and database data. None
 * of the structs sets a layout attribute, so each gets the default sequential layout for C#
 * structs: field order, field types and every SizeConst together form the native contract. Fixed
 * buffers are inline arrays or ByValTStr strings. Large or variable payloads travel as an IntPtr
 * plus an int byte count. Every bool field is marshaled as one byte through U1.
 */
using System.Runtime.InteropServices;

namespace AlraTo.Client
{
    /// <summary>
    /// One capture record whose large buffers are all inline. The inline arrays alone add up to
    /// 20,051,374 bytes (65+33+17+500001+4097+259+4+500001+4097+261+4, then the face, feature and
    /// UUID buffers and the 256-byte errorMessage), before the scalar fields and padding.
    /// Marshaling one record copies all of that. Reordering or resizing any field shifts every
    /// later offset and misreads everything after it.
    /// </summary>
    internal struct BIOMETRIC_DATA_VER1
    {
        /// <summary>
        /// A ByValArray field is copied inline with exactly SizeConst elements. When the struct is
        /// marshaled to native code, the managed array must already be allocated with that exact
        /// length, or marshaling throws an ArgumentException.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 65)]
        public byte[] encounterId;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 33)]
        public byte[] timestamp;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 17)]
        public byte[] serialNumber;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] leftEye;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] leftEyeEnrolTemplate;
        /// <summary>
        /// The duplicate-UUID buffers differ in size (259 here, 261 for the right eye, 256 for the
        /// face entries). Any code that copies or decodes them has to use each array's own length,
        /// not a shared constant.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 259)]
        public byte[] leftEyeDuplicateUUID;
        /// <summary>
        /// Only the address is marshaled, not the bytes. leftEye_raw_size gives the byte count to
        /// read from it, for example with Marshal.Copy into a buffer of that length. The struct
        /// does not own or free the memory.
        /// </summary>
        public System.IntPtr leftEye_raw;
        public int leftEye_raw_size;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] leftReserved1;
        public double leftEyeUsableIrisArea;
        public double leftEyeQualityScore;
        /// <summary>
        /// BOOL_DATA is used here, while BIOMTRIC_DATA declares the same flag as a one-byte bool.
        /// The two record types therefore have different layouts and cannot be marshaled in place
        /// of each other.
        /// </summary>
        public BOOL_DATA leftEyeQualityOk;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] rightEye;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] rightEyeEnrolTemplate;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 261)]
        public byte[] rightEyeDuplicateUUID;
        public System.IntPtr rightEye_raw;
        public int rightEye_raw_size;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] rightReserved;
        public double rightEyeUsableIrisArea;
        public double rightEyeQualityScore;
        public BOOL_DATA rightEyeQualityOk;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] irisOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] irisOffFaceDuplicateUUID;
        /// <summary>
        /// This feature buffer is 8198 bytes, while the other face feature buffers in this struct
        /// are 8199. Keep each size as declared.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8198)]
        public byte[] irisOffFaceFeature;
        public System.IntPtr irisOffFace_raw;
        public int irisOffFace_raw_size;
        public int irisOffFaceEyeWidth;
        /// <summary>
        /// A C# long is always 64 bits, so the native field must also be 8 bytes wide. The field is
        /// 8-aligned, which can add padding after the preceding int.
        /// </summary>
        public long irisOffFaceFeatureSize;
        public float irisOffFaceFrontalScore;
        public int irisOffFaceLEDState;
        public int irisOffFaceLeftEyeX;
        public int irisOffFaceRightEyeX;
        public float irisOffFaceRoll;
        public float irisOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] farOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] farOffFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] farOffFaceFeature;
        public System.IntPtr farOffFace_raw;
        public int farOffFace_raw_size;
        public int farOffFaceEyeWidth;
        public long farOffFaceFeatureSize;
        public float farOffFaceFrontalScore;
        public int farOffFaceLEDState;
        public int farOffFaceLeftEyeX;
        public int farOffFaceRightEyeX;
        public float farOffFaceRoll;
        public float farOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] farOnFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] farOnFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] farOnFaceFeature;
        public System.IntPtr farOnFace_raw;
        public int farOnFace_raw_size;
        public int farOnFaceEyeWidth;
        public long farOnFaceFeatureSize;
        public float farOnFaceFrontalScore;
        public int farOnFaceLEDState;
        public int farOnFaceLeftEyeX;
        public int farOnFaceRightEyeX;
        public float farOnFaceRoll;
        public float farOnFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] nearOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] nearOffFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] nearOffFaceFeature;
        public System.IntPtr nearOffFace_raw;
        public int nearOffFace_raw_size;
        public int nearOffFaceEyeWidth;
        public long nearOffFaceFeatureSize;
        public float nearOffFaceFrontalScore;
        public int nearOffFaceLEDState;
        public int nearOffFaceLeftEyeX;
        public int nearOffFaceRightEyeX;
        public float nearOffFaceRoll;
        public float nearOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] nearOnFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] nearOnFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] nearOnFaceFeature;
        public System.IntPtr nearOnFace_raw;
        public int nearOnFace_raw_size;
        public int nearOnFaceEyeWidth;
        public long nearOnFaceFeatureSize;
        public float nearOnFaceFrontalScore;
        public int nearOnFaceLEDState;
        public int nearOnFaceLeftEyeX;
        public int nearOnFaceRightEyeX;
        public float nearOnFaceRoll;
        public float nearOnFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] errorMessage;
        /// <summary>
        /// recordVersion sits after errorMessage, at the very end. It can only be read correctly if
        /// everything before it matches the native layout byte for byte.
        /// </summary>
        public int recordVersion;
    }

    /// <summary>
    /// Batch of capture records. bio_datas is always marshaled as five full records, about 100 MB
    /// of inline arrays (5 × 20,051,374 bytes), whatever Count says. Before it goes to native code,
    /// the managed side must build all five elements with every inner array sized.
    /// </summary>
    internal struct BIOMETRIC_DATA_VER1_COLLECTION
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5)]
        public BIOMETRIC_DATA_VER1[] bio_datas;
        /// <summary>
        /// Count is a separate int, and nothing in the layout ties it to the array. Any index taken
        /// from it must stay below 5.
        /// </summary>
        public int Count;
        /// <summary>
        /// Marshaled as one byte, followed by three bytes of padding so that StatusCode stays
        /// 4-aligned.
        /// </summary>
        [MarshalAs(UnmanagedType.U1)]
        public bool HasMore;
        public int StatusCode;
    }

    /// <summary>
    /// Same field order and sizes as BIOMETRIC_DATA_VER1 up to recordVersion, with a 128-byte smKey
    /// appended. The two structs are not interchangeable, because the extra field makes each record
    /// 128 bytes longer and shifts every later record in a collection.
    /// </summary>
    internal struct BIOMETRIC_DATA_VER2
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 65)]
        public byte[] encounterId;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 33)]
        public byte[] timestamp;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 17)]
        public byte[] serialNumber;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] leftEye;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] leftEyeEnrolTemplate;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 259)]
        public byte[] leftEyeDuplicateUUID;
        public System.IntPtr leftEye_raw;
        public int leftEye_raw_size;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] leftReserved1;
        public double leftEyeUsableIrisArea;
        public double leftEyeQualityScore;
        public BOOL_DATA leftEyeQualityOk;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] rightEye;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] rightEyeEnrolTemplate;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 261)]
        public byte[] rightEyeDuplicateUUID;
        public System.IntPtr rightEye_raw;
        public int rightEye_raw_size;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] rightReserved;
        public double rightEyeUsableIrisArea;
        public double rightEyeQualityScore;
        public BOOL_DATA rightEyeQualityOk;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] irisOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] irisOffFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8198)]
        public byte[] irisOffFaceFeature;
        public System.IntPtr irisOffFace_raw;
        public int irisOffFace_raw_size;
        public int irisOffFaceEyeWidth;
        public long irisOffFaceFeatureSize;
        public float irisOffFaceFrontalScore;
        public int irisOffFaceLEDState;
        public int irisOffFaceLeftEyeX;
        public int irisOffFaceRightEyeX;
        public float irisOffFaceRoll;
        public float irisOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] farOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] farOffFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] farOffFaceFeature;
        public System.IntPtr farOffFace_raw;
        public int farOffFace_raw_size;
        public int farOffFaceEyeWidth;
        public long farOffFaceFeatureSize;
        public float farOffFaceFrontalScore;
        public int farOffFaceLEDState;
        public int farOffFaceLeftEyeX;
        public int farOffFaceRightEyeX;
        public float farOffFaceRoll;
        public float farOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] farOnFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] farOnFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] farOnFaceFeature;
        public System.IntPtr farOnFace_raw;
        public int farOnFace_raw_size;
        public int farOnFaceEyeWidth;
        public long farOnFaceFeatureSize;
        public float farOnFaceFrontalScore;
        public int farOnFaceLEDState;
        public int farOnFaceLeftEyeX;
        public int farOnFaceRightEyeX;
        public float farOnFaceRoll;
        public float farOnFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] nearOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] nearOffFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] nearOffFaceFeature;
        public System.IntPtr nearOffFace_raw;
        public int nearOffFace_raw_size;
        public int nearOffFaceEyeWidth;
        public long nearOffFaceFeatureSize;
        public float nearOffFaceFrontalScore;
        public int nearOffFaceLEDState;
        public int nearOffFaceLeftEyeX;
        public int nearOffFaceRightEyeX;
        public float nearOffFaceRoll;
        public float nearOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] nearOnFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] nearOnFaceDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8199)]
        public byte[] nearOnFaceFeature;
        public System.IntPtr nearOnFace_raw;
        public int nearOnFace_raw_size;
        public int nearOnFaceEyeWidth;
        public long nearOnFaceFeatureSize;
        public float nearOnFaceFrontalScore;
        public int nearOnFaceLEDState;
        public int nearOnFaceLeftEyeX;
        public int nearOnFaceRightEyeX;
        public float nearOnFaceRoll;
        public float nearOnFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] errorMessage;
        public int recordVersion;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
        public byte[] smKey;
    }

    internal struct BIOMETRIC_DATA_VER2_COLLECTION
    {
        /// <summary>
        /// Five VER2 records inline, so each collection is 640 bytes larger in its arrays than the
        /// VER1 collection.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5)]
        public BIOMETRIC_DATA_VER2[] bio_datas;
        public int Count;
        [MarshalAs(UnmanagedType.U1)]
        public bool HasMore;
        public int StatusCode;
    }

    /// <summary>
    /// A third record layout with its own field order. The raw payloads are strings rather than
    /// IntPtr/size pairs, the quality flags are one-byte bools, the feature buffers are 8193 bytes
    /// and the UUID buffers are 256 bytes. Offsets do not line up with VER1 or VER2 at any point
    /// after serialNumber.
    /// </summary>
    internal struct BIOMTRIC_DATA
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 65)]
        public byte[] encounterId;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 33)]
        public byte[] timestamp;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 17)]
        public byte[] serialNumber;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] leftEye;
        /// <summary>
        /// A string field without MarshalAs is marshaled as a pointer to a null-terminated ANSI
        /// string, not as inline bytes. When reading from native code, the text stops at the first
        /// zero byte, and leftEye_raw_size is not used to bound it.
        /// </summary>
        public string leftEye_raw;
        public int leftEye_raw_size;
        public double leftEyeUsableIrisArea;
        public double leftEyeQualityScore;
        /// <summary>
        /// A one-byte flag here. Without U1 the default bool marshaling would take four bytes and
        /// shift every later field.
        /// </summary>
        [MarshalAs(UnmanagedType.U1)]
        public bool leftEyeQualityOk;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] leftEyeEnrolTemplate;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] leftEyeDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] rightEye;
        public string rightEye_raw;
        public int rightEye_raw_size;
        public double rightEyeUsableIrisArea;
        public double rightEyeQualityScore;
        [MarshalAs(UnmanagedType.U1)]
        public bool rightEyeQualityOk;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] rightEyeEnrolTemplate;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] rightEyeDuplicateUUID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] irisOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] irisOffFaceDuplicateUUID;
        public string irisOffFace_raw;
        public int irisOffFace_raw_size;
        public int irisOffFaceEyeWidth;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] irisOffFaceFeature;
        public long irisOffFaceFeatureSize;
        public float irisOffFaceFrontalScore;
        public int irisOffFaceLEDState;
        public int irisOffFaceLeftEyeX;
        public int irisOffFaceRightEyeX;
        public float irisOffFaceRoll;
        public float irisOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] farOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] farOffFaceDuplicateUUID;
        public string farOffFace_raw;
        public int farOffFace_raw_size;
        public int farOffFaceEyeWidth;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] farOffFaceFeature;
        public long farOffFaceFeatureSize;
        public float farOffFaceFrontalScore;
        public int farOffFaceLEDState;
        public int farOffFaceLeftEyeX;
        public int farOffFaceRightEyeX;
        public float farOffFaceRoll;
        public float farOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] farOnFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] farOnFaceDuplicateUUID;
        public string farOnFace_raw;
        public int farOnFace_raw_size;
        public int farOnFaceEyeWidth;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] farOnFaceFeature;
        public long farOnFaceFeatureSize;
        public float farOnFaceFrontalScore;
        public int farOnFaceLEDState;
        public int farOnFaceLeftEyeX;
        public int farOnFaceRightEyeX;
        public float farOnFaceRoll;
        public float farOnFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] nearOffFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] nearOffFaceDuplicateUUID;
        public string nearOffFace_raw;
        public int nearOffFace_raw_size;
        public int nearOffFaceEyeWidth;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] nearOffFaceFeature;
        public long nearOffFaceFeatureSize;
        public float nearOffFaceFrontalScore;
        public int nearOffFaceLEDState;
        public int nearOffFaceLeftEyeX;
        public int nearOffFaceRightEyeX;
        public float nearOffFaceRoll;
        public float nearOffFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] nearOnFace;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] nearOnFaceDuplicateUUID;
        public string nearOnFace_raw;
        public int nearOnFace_raw_size;
        public int nearOnFaceEyeWidth;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] nearOnFaceFeature;
        public long nearOnFaceFeatureSize;
        public float nearOnFaceFrontalScore;
        public int nearOnFaceLEDState;
        public int nearOnFaceLeftEyeX;
        public int nearOnFaceRightEyeX;
        public float nearOnFaceRoll;
        public float nearOnFaceScore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] errorMessage;
    }

    /// <summary>
    /// Same five-slot shape as the other collections, but the element is BIOMTRIC_DATA.
    /// </summary>
    internal struct BIOMTRIC_DATA_COLLECTION
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5)]
        public BIOMTRIC_DATA[] bio_datas;
        public int Count;
        /// <summary>
        /// HasMore is a 4-byte int here, unlike the one-byte bool in the VER1 and VER2 collections.
        /// Code shared across the three collection types must read it by its own type.
        /// </summary>
        public int HasMore;
        public int StatusCode;
    }

    /// <summary>
    /// Byte offsets under sequential layout: id 0–3, serialNum 4–20, cameraMode 21–26, audioEnabled
    /// 27, success 28, status 29–284. The struct is then padded to 288 so that its size is a
    /// multiple of the int alignment. serialNum, cameraMode and status are raw bytes, so any text
    /// needs explicit encoding and decoding within those lengths.
    /// </summary>
    internal struct CAMERA_CONFIGURATION
    {
        public int id;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 17)]
        public byte[] serialNum;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 6)]
        public byte[] cameraMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool audioEnabled;
        [MarshalAs(UnmanagedType.U1)]
        public bool success;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] status;
    }

    /// <summary>
    /// Ten one-byte flags followed by a 256-byte status buffer. With alignment 1 this gives 266
    /// bytes and no padding. If the U1 attributes were dropped, each flag would become a 4-byte
    /// BOOL and the struct would grow to 296 bytes.
    /// </summary>
    internal struct CAMERA_CONTROL_DATA
    {
        [MarshalAs(UnmanagedType.U1)]
        public bool faceMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool glassesMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool bothEyeMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool eitherEyeMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool faceFullResolution;
        [MarshalAs(UnmanagedType.U1)]
        public bool recogMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool yuvSub2;
        [MarshalAs(UnmanagedType.U1)]
        public bool faceYuvSub2;
        [MarshalAs(UnmanagedType.U1)]
        public bool tcpPreviewMode;
        [MarshalAs(UnmanagedType.U1)]
        public bool success;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] status;
    }

    internal struct CAMERA_CONTROL_RESPONSE_DATA
    {
        [MarshalAs(UnmanagedType.U1)]
        public bool success;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] status;
    }

    /// <summary>
    /// The default struct CharSet is Ansi, so each ByValTStr takes SizeConst bytes inline. Offsets:
    /// userUUID 0–32, padding 33–35, subId 36–39, cardData 40–165, remark 166–421. The total is
    /// padded to 424. A ByValTStr keeps room for the terminating null, so it holds at most
    /// SizeConst − 1 characters. Longer managed strings are truncated when marshaled.
    /// </summary>
    internal struct CARD_INFO_DATA
    {
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 33)]
        public string userUUID;
        public int subId;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 126)]
        public string cardData;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
        public string remark;
    }

    /// <summary>
    /// A single 126-byte inline string, so at most 125 characters reach native code.
    /// </summary>
    internal struct CARD_DATA
    {
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 126)]
        public string cardData;
    }

    /// <summary>
    /// Five inline arrays of 64 entries each. seqNo takes 512 bytes because a long is 8 bytes, and
    /// whichEye and score take 256 bytes each. The uuid and echo elements are marshaled inline by
    /// their own struct layouts. Every array must be allocated with exactly 64 elements before the
    /// struct is sent to native code.
    /// </summary>
    internal struct CMI_RESULT_INFO
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
        public long[] seqNo;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
        public int[] whichEye;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
        public UUID_DATA[] uuid;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
        public float[] score;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
        public ECHO_DATA[] echo;
    }

    /// <summary>
    /// inBool takes one byte and is followed by three bytes of padding, so inFloat lands at offset
    /// 4 and inInt at 8. The three 256-byte strings follow at 12, 268 and 524, for a total of 780
    /// bytes.
    /// </summary>
    internal struct CONFIG_DATA
    {
        [MarshalAs(UnmanagedType.U1)]
        public bool inBool;
        public float inFloat;
        public int inInt;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
        public string inString;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
        public string inTitle;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
        public string inType;
    }

    /// <summary>
    /// The text fields are byte arrays, not strings, so callers must encode text themselves and
    /// keep it within 33, 101, 41, 126 and 256 bytes. Offsets: uuid 0–32, result 33, recogStart 34,
    /// wavPath 35–135, lastName 136–176, card 177–302, then padding to 304 for wiegandFacility.
    /// resultViewImgData is 8-aligned in a 64-bit process, which gives 608 bytes in total there and
    /// 596 in a 32-bit process.
    /// </summary>
    internal struct CONTROL_DATA
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 33)]
        public byte[] uuid;
        [MarshalAs(UnmanagedType.U1)]
        public bool result;
        [MarshalAs(UnmanagedType.U1)]
        public bool recogStart;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 101)]
        public byte[] wavPath;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 41)]
        public byte[] lastName;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 126)]
        public byte[] card;
        public int wiegandFacility;
        public int wiegandCode;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] wiegandCustom;
        public int touchEnableStart;
        public int cameraInitPos;
        public int launcherShow;
        public int resultViewImgWidth;
        public int resultViewImgHeight;
        /// <summary>
        /// Address of image bytes held outside the struct. resultViewImgDataSize gives how many
        /// bytes to read, and resultViewImgWidth and resultViewImgHeight describe the image.
        /// Marshaling copies only the pointer.
        /// </summary>
        public System.IntPtr resultViewImgData;
        public int resultViewImgDataSize;
    }

    /// <summary>
    /// A single 4-byte int, so the marshaled struct is exactly 4 bytes.
    /// </summary>
    internal struct CUR_DOOR_STATUS_DATA
    {
        public int doorStatus;
    }

    /// <summary>
    /// Size occupies bytes 0–3 and Status bytes 4–259, holding at most 255 ANSI characters. File is
    /// a pointer, so in a 64-bit process it is padded to offset 264 and the struct totals 272
    /// bytes; in a 32-bit process it sits at 260 and the total is 264. The bytes File points to are
    /// not copied with the struct.
    /// </summary>
    internal struct DATABASE_DATA
    {
        public int Size;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
        public string Status;
        public System.IntPtr File;
    }
}
