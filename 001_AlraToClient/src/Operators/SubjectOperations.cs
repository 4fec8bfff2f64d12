/*
 * Manages enrolled subjects on the lock service: listing users and subjects page by page,
 * fetching, adding, updating and deleting one subject, and checking whether a subject's template
 * is already enrolled. Outgoing Subject objects go through ConvertSubject, which base64-encodes
 * the eye templates. Incoming SubjectData comes back through ConvertSubjectData and
 * CreateEnrolTemplate, which decode them. Every call first runs CheckConnection and sends the
 * connection's LockUID. The status codes 404 and 409, when found in exception messages, become
 * ArgumentExceptions; everything else goes to HandleException.
 */
using System;
using System.Collections.Generic;
using System.ServiceModel;
using AlraTo.Client.Entities;
using AlraTo.Client.Exceptions;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
	internal class SubjectOperations : OperationsBase
	{
		public SubjectOperations(UMXLockingConnection emaLockingConnection)
		{
			_emaLockingConnection = emaLockingConnection;
		}

		public int GetRecordVersion()
		{
			try
			{
				CheckConnection();
				// Returns the service's RecordVersion; the -1 below is reached only if
				// HandleException returns instead of throwing.
				return _emaLockingConnection.Client.GetSubjectRecordVersion(_emaLockingConnection.LockUID).RecordVersion;
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return -1;
		}

		public List<UserSimple> GetAllUserList()
		{
			List<UserSimple> list = new List<UserSimple>();
			try
			{
				CheckConnection();
				int num = 1;
				// A pageSize of 1000 is sent with every request, starting at page 1. The loop
				// stops when HasMore is false or when a reply or its Items is null.
				int pageSize = 1000;
				bool flag = true;
				while (flag)
				{
					CommonCollectionResponseData<UserSimpleData> commonCollectionResponseData = _emaLockingConnection.Client.GetUserList(_emaLockingConnection.LockUID, num, pageSize);
					if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
					{
						UserSimpleData[] items = commonCollectionResponseData.Items;
						foreach (UserSimpleData userSimpleData in items)
						{
							list.Add(ConvertUserSimpleData(userSimpleData));
						}
						flag = commonCollectionResponseData.HasMore;
						num++;
					}
					else
					{
						flag = false;
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return list;
		}

		public List<Subject> GetSubjects()
		{
			List<Subject> list = new List<Subject>();
			try
			{
				CheckConnection();
				int num = 1;
				bool flag = true;
				while (flag)
				{
					// Unlike GetAllUserList, no page size is sent, so the service chooses the page
					// length.
					CommonCollectionResponseData<SubjectData> commonCollectionResponseData = _emaLockingConnection.Client.GetSubjects(_emaLockingConnection.LockUID, num);
					if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
					{
						SubjectData[] items = commonCollectionResponseData.Items;
						foreach (SubjectData subjectData in items)
						{
							list.Add(ConvertSubjectData(subjectData));
						}
						flag = commonCollectionResponseData.HasMore;
						num++;
					}
					else
					{
						flag = false;
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return list;
		}

		public Subject GetSubject(string userUID)
		{
			Subject result = null;
			try
			{
				CheckConnection();
				SubjectData subject = _emaLockingConnection.Client.GetSubject(_emaLockingConnection.LockUID, userUID);
				result = ConvertSubjectData(subject);
			}
			catch (EndpointNotFoundException ex)
			{
				// A 404 in the inner exception's message becomes an ArgumentException thrown
				// straight to the caller. These specific catches must stay above catch (Exception)
				// or the code will not compile.
				if (ex.InnerException.Message.Contains("404"))
				{
					throw new ArgumentException("Subject " + userUID + " does not exist");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
			return result;
		}

		public void VacuumService()
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.VacuumService(_emaLockingConnection.LockUID);
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
		}

		public string IsExistTemplate(Subject subject)
		{
			try
			{
				CheckConnection();
				// Sends the converted subject and returns the duplicateUUID field of the reply;
				// the empty string below is returned only if HandleException returns after a
				// failure.
				return _emaLockingConnection.Client.IsExistTemplate(_emaLockingConnection.LockUID, ConvertSubject(subject)).duplicateUUID;
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return "";
		}

		public void AddSubject(Subject subject)
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.AddSubject(_emaLockingConnection.LockUID, ConvertSubject(subject));
			}
			catch (ProtocolException ex)
			{
				// Here the status code is looked for in the ProtocolException's own message, not
				// an inner one, and 409 is reported as the subject already existing.
				if (ex.Message.Contains("409"))
				{
					throw new ArgumentException("Subject " + subject.SubjectUID + " already exists");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
		}

		public void DeleteSubject(string subjectUID)
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.DeleteSubject(_emaLockingConnection.LockUID, subjectUID);
			}
			catch (EndpointNotFoundException ex)
			{
				if (ex.InnerException.Message.Contains("404"))
				{
					throw new ArgumentException("Subject " + subjectUID + " does not exist");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
		}

		public void UpdateSubject(Subject subject)
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.UpdateSubject(_emaLockingConnection.LockUID, subject.SubjectUID, ConvertSubject(subject));
			}
			catch (ProtocolException ex)
			{
				// Update reports a missing subject through a ProtocolException message containing
				// 404. GetSubject and DeleteSubject instead check the inner exception of
				// EndpointNotFoundException.
				if (ex.Message.Contains("404"))
				{
					throw new ArgumentException("Subject " + subject.SubjectUID + " does not exist");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
		}

		/// <summary>
		/// RecordVersion is always sent as 0. A null EnrolTemplate, or a null eye template inside
		/// it, leaves the matching base64 field unset rather than sending an empty string.
		/// </summary>
		private SubjectData ConvertSubject(Subject subject)
		{
			SubjectData subjectData = new SubjectData();
			subjectData.UserUUID = subject.SubjectUID;
			subjectData.RecordVersion = 0;
			subjectData.FirstName = subject.FirstName;
			subjectData.LastName = subject.LastName;
			subjectData.WiegandFacility = subject.WiegandFacility;
			subjectData.WiegandSite = subject.WiegandSite;
			subjectData.WiegandCode = subject.WiegandCode;
			subjectData.WiegandCustom = subject.WiegandCustom;
			if (subject.EnrolTemplate != null)
			{
				if (subject.EnrolTemplate.LeftEyeTemplate != null)
				{
					subjectData.LeftEyeTemplate = Convert.ToBase64String(subject.EnrolTemplate.LeftEyeTemplate);
				}
				if (subject.EnrolTemplate.RightEyeTemplate != null)
				{
					subjectData.RightEyeTemplate = Convert.ToBase64String(subject.EnrolTemplate.RightEyeTemplate);
				}
			}
			subjectData.MatchUntil = subject.MatchUntil;
			subjectData.AccessAllowed = subject.AccessAllowed;
			return subjectData;
		}

		private UserSimple ConvertUserSimpleData(UserSimpleData userSimpleData)
		{
			return new UserSimple
			{
				UserUUID = userSimpleData.UserUUID,
				UserName = userSimpleData.UserName
			};
		}

		private Subject ConvertSubjectData(SubjectData subjectData)
		{
			return new Subject
			{
				SubjectUID = subjectData.UserUUID,
				FirstName = subjectData.FirstName,
				LastName = subjectData.LastName,
				WiegandFacility = subjectData.WiegandFacility,
				WiegandSite = subjectData.WiegandSite,
				WiegandCode = subjectData.WiegandCode,
				WiegandCustom = subjectData.WiegandCustom,
				EnrolTemplate = CreateEnrolTemplate(subjectData.LeftEyeTemplate, subjectData.RightEyeTemplate),
				AccessAllowed = subjectData.AccessAllowed,
				MatchUntil = subjectData.MatchUntil
			};
		}

		/// <summary>
		/// Null or empty strings give null byte arrays, and an EnrolTemplate is built even when
		/// both sides are null, so converted subjects never have a null EnrolTemplate. Invalid
		/// base64 throws FormatException out of the conversion.
		/// </summary>
		private EnrolTemplate CreateEnrolTemplate(string leftEyeTemplateAsBase64, string rightEyeTemplateAsBase64)
		{
			byte[] leftEyeTemplate = null;
			if (leftEyeTemplateAsBase64 != null && leftEyeTemplateAsBase64.Length > 0)
			{
				leftEyeTemplate = Convert.FromBase64String(leftEyeTemplateAsBase64);
			}
			byte[] rightEyeTemplate = null;
			if (rightEyeTemplateAsBase64 != null && rightEyeTemplateAsBase64.Length > 0)
			{
				rightEyeTemplate = Convert.FromBase64String(rightEyeTemplateAsBase64);
			}
			return new EnrolTemplate(leftEyeTemplate, rightEyeTemplate);
		}
	}
}
