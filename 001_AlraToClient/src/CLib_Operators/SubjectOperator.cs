/*
 * Wraps the native subject calls in UMXPrevLib as managed methods that read, add, change, delete
 * and check subjects on a device. Each public method first calls CheckLockState, then passes
 * PrevHandle, IPAddress and LockUID from OperatorBase along with its own arguments to the native
 * call, and hands the returned exit code to _lockingConnection.HandleException. Subjects cross the
 * boundary as SUBJECT_DATA structs: ConvertToSubjectStruct packs templates into fixed byte
 * buffers, and ConvertToSubjectClass with CreateEnrolTemplate turns those buffers back into byte
 * arrays.
 */
using System;
using System.Collections.Generic;
using System.Text;
using AlraTo.Client.Entities;
using AlraTo.Client.Exceptions;
using AlraTo.Client.Lib_Operators;

namespace AlraTo.Client.CLib_Operators
{
    class SubjectOperator : OperatorBase
    {
        public SubjectOperator(UMXCLockingConnection lockingConnection) {
            Init(lockingConnection);
        }

        public int GetRecordVersion()
        {
            CheckLockState();
            int recordVersion = 0;
            int exitCode = UMXPrevLib.umxc_getSubjectRecordVersion(PrevHandle, IPAddress, LockUID, ref recordVersion);
            _lockingConnection.HandleException(exitCode);
            return recordVersion;
        }
        
        public void VacuumService()
        {
            CheckLockState();
            int exitCode = UMXPrevLib.umxc_setVacuumService(PrevHandle, IPAddress, LockUID);
            _lockingConnection.HandleException(exitCode);
        }
        
        public Subject GetSubject(string subjectUID)
        {
            CheckLockState();
            SUBJECT_DATA subject = new SUBJECT_DATA();
            int exitCode = UMXPrevLib.umxc_getSubject(PrevHandle, IPAddress, LockUID, subjectUID, ref subject);
            // The 404 check comes before HandleException, so a missing subject returns null
            // instead of going through the error handling; every other code is handled as usual.
            if (exitCode == 404) // this means 'subject is not exist'.
            {
                return null;
            }
            _lockingConnection.HandleException(exitCode);
            return ConvertToSubjectClass(subject);
        }

        /// <summary>
        /// Fetches subjects page by page, starting at page 1, until the returned info no longer
        /// reports HasMore. The same 50-element buffer is reused for each page, and only the first
        /// subjectInfo.count entries are read, so entries left over from an earlier page are
        /// ignored. If three pages report counts of 50, 50 and 20, the list ends with 120 subjects.
        /// </summary>
        public List<Subject> GetAllSubjects()
        {
            CheckLockState();
            List<Subject> allSubjects = new List<Subject>();
            SUBJECT_DATA[] subjects = new SUBJECT_DATA[50];
            SUBJECT_DATA_INFO subjectInfo = new SUBJECT_DATA_INFO();
            int pageSection = 1;
            do
            {
                int exitCode = UMXPrevLib.umxc_getSubjectsPageSection(PrevHandle, IPAddress, LockUID, pageSection, subjects, ref subjectInfo);
                _lockingConnection.HandleException(exitCode);
                for (int i = 0; i < subjectInfo.count; i++)
                {
                    allSubjects.Add(ConvertToSubjectClass(subjects[i]));
                }
                pageSection++;
            }
            while (subjectInfo.HasMore);

            return allSubjects;
        }

        public void AddSubject(Subject subject)
        {
            CheckLockState();
            SUBJECT_DATA subjectData = ConvertToSubjectStruct(subject);
            int exitCode = UMXPrevLib.umxc_addSubject(PrevHandle, IPAddress, LockUID, subjectData);
            _lockingConnection.HandleException(exitCode);
        }

        public void DeleteSubject(string subjectUID)
        {
            CheckLockState();
            int exitCode = UMXPrevLib.umxc_deleteSubject(PrevHandle, IPAddress, LockUID, subjectUID);
            _lockingConnection.HandleException(exitCode);
        }

        public void UpdateSubject(Subject subject)
        {
            CheckLockState();
            int exitCode = UMXPrevLib.umxc_updateSubject(PrevHandle, IPAddress, LockUID, ConvertToSubjectStruct(subject));
            _lockingConnection.HandleException(exitCode);
        }

        /// <summary>
        /// Sends the subject's templates to the native duplicate check and returns the UUID it
        /// reports in _dupUUID.
        /// </summary>
        public string CheckSubject(Subject subject)
        {
            CheckLockState();
            DUPLICATE_UUID_DATA res = new DUPLICATE_UUID_DATA();
            SUBJECT_DATA subjectData = ConvertToSubjectStruct(subject);
            int exitCode = UMXPrevLib.umxc_isExistIrisTemplate(PrevHandle, IPAddress, LockUID, subjectData, ref res);
            _lockingConnection.HandleException(exitCode);
            return res._dupUUID;
        }

        /// <param name="subject">Need to convert to SUBJECT_DATA struct</param>
        private SUBJECT_DATA ConvertToSubjectStruct(Subject subject)
        {
            SUBJECT_DATA sdata = new SUBJECT_DATA();

            // recordVersion is sent as 0, and the image paths, times and seqUID are sent as empty
            // text, so none of these come from the Subject.
            sdata.recordVersion = 0;
            sdata.wiegandFacility = subject.WiegandFacility;
            sdata.wiegandSite = subject.WiegandSite;
            sdata.wiegandCode = subject.WiegandCode;
            sdata.wiegandCustom = subject.WiegandCustom;
            sdata.accessAllowed = subject.AccessAllowed;
            sdata.userUUID = subject.SubjectUID;
            sdata.firstName = subject.FirstName;
            sdata.lastName = subject.LastName;
            sdata.matchUntil = subject.MatchUntil;
            // Each template goes into a zeroed 4097-byte buffer. The array is Base64-encoded,
            // turned into bytes by UMXUtil.GetByte and copied to the start of the buffer, and the
            // rest stays zero. A null or empty template array leaves its buffer all zero, and a
            // result longer than 4097 bytes makes Buffer.BlockCopy throw.
            sdata.leftTemplate = new byte[4097];
            sdata.rightTemplate = new byte[4097];

            string left_base64 = subject.EnrolTemplate.LeftEyeTemplate != null ? Convert.ToBase64String(subject.EnrolTemplate.LeftEyeTemplate) : null;
            string right_base64 = subject.EnrolTemplate.RightEyeTemplate != null ? Convert.ToBase64String(subject.EnrolTemplate.RightEyeTemplate) : null;
            if (!String.IsNullOrEmpty(left_base64))
            {
                byte[] left_byte = UMXUtil.GetByte(left_base64);
                Buffer.BlockCopy(left_byte, 0, sdata.leftTemplate, 0, left_byte.Length);
            }
            if (!String.IsNullOrEmpty(right_base64))
            {
                byte[] right_byte = UMXUtil.GetByte(right_base64);
                Buffer.BlockCopy(right_byte, 0, sdata.rightTemplate, 0, right_byte.Length);
            }
            sdata.leftImagePath = "";
            sdata.rightImagePath = "";
            sdata.insertTime = "";
            sdata.updateTime = "";
            sdata.seqUID = "";

            return sdata;
        }

        /// <summary>
        /// Copies the same fields that ConvertToSubjectStruct fills from a Subject; the record
        /// version, image paths and times in the struct are not carried over. Each template buffer
        /// goes through UMXUtil.GetString and then through CreateEnrolTemplate.
        /// </summary>
        private Subject ConvertToSubjectClass(SUBJECT_DATA subject)
        {
            Subject result = new Subject();

            result.WiegandFacility = subject.wiegandFacility;
            result.WiegandSite = subject.wiegandSite;
            result.WiegandCode = subject.wiegandCode;
            result.WiegandCustom = subject.wiegandCustom;
            result.AccessAllowed = subject.accessAllowed;
            result.SubjectUID = subject.userUUID;
            result.FirstName = subject.firstName;
            result.LastName = subject.lastName;
            result.MatchUntil = subject.matchUntil;
            result.EnrolTemplate = CreateEnrolTemplate(UMXUtil.GetString(subject.leftTemplate), UMXUtil.GetString(subject.rightTemplate));

            return result;
        }

        /// <summary>
        /// Decodes each Base64 string to bytes. A null or empty string gives a null template for
        /// that eye, not an empty array, and text that is not valid Base64 makes
        /// Convert.FromBase64String throw FormatException.
        /// </summary>
        private EnrolTemplate CreateEnrolTemplate(string leftEyeTemplateAsBase64, string rightEyeTemplateAsBase64)
        {
            byte[] leftEyeTemplateAsBytes = null;
            if (leftEyeTemplateAsBase64 != null && leftEyeTemplateAsBase64.Length > 0)
            {
                leftEyeTemplateAsBytes = Convert.FromBase64String(leftEyeTemplateAsBase64);
            }
            byte[] rightEyeTemplateAsBytes = null;
            if (rightEyeTemplateAsBase64 != null && rightEyeTemplateAsBase64.Length > 0)
            {
                rightEyeTemplateAsBytes = Convert.FromBase64String(rightEyeTemplateAsBase64);
            }
            return new EnrolTemplate(leftEyeTemplateAsBytes, rightEyeTemplateAsBytes);
        }
    }
}
