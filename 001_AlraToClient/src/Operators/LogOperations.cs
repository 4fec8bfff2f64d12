/*
 * Wraps the lock connection's remote log service. Each public method calls CheckConnection, calls
 * _emaLockingConnection.Client with the connection's LockUID, and turns the returned LogEntryData
 * into Log objects through ConvertLogEntry. Paged reads loop from page 1 while the reply reports
 * HasMore, and the other reads make one call. Failures go to HandleException; if that returns
 * rather than throwing, list methods return what they had collected, single lookups return null
 * and counts return -1. A 404 from the endpoint on lookups or deletes by id becomes an
 * ArgumentException for the caller.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.ServiceModel;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Exceptions;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
	internal class LogOperations : OperationsBase
	{
		public LogOperations(UMXLockingConnection emaLockingConnection)
		{
			_emaLockingConnection = emaLockingConnection;
		}

		public void VacuumServiceLog()
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.VacuumServiceLog(_emaLockingConnection.LockUID);
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
		}

		public List<Log> GetAllLogs()
		{
			// Built before the try so that, if HandleException returns after a failure on a later
			// page, entries already read from earlier pages are still returned.
			List<Log> list = new List<Log>();
			try
			{
				CheckConnection();
				bool flag = true;
				int num = 1;
				// Pages start at 1 and go up by one per reply: replies with HasMore true, true,
				// false mean requests for pages 1, 2 and 3, and then the loop ends. A null reply
				// or null Items also ends it, whatever earlier pages said.
				while (flag)
				{
					CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLogs(_emaLockingConnection.LockUID, num);
					if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
					{
						LogEntryData[] items = commonCollectionResponseData.Items;
						foreach (LogEntryData logEntry in items)
						{
							list.Add(ConvertLogEntry(logEntry));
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

		public List<Log> GetLogs(int fromId, int toId)
		{
			List<Log> list = new List<Log>();
			try
			{
				CheckConnection();
				bool flag = true;
				int num = 1;
				while (flag)
				{
					// Same paging loop as GetAllLogs, with fromId and toId sent unchanged on every
					// page request.
					CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLogsFromToID(_emaLockingConnection.LockUID, num, fromId, toId);
					if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
					{
						LogEntryData[] items = commonCollectionResponseData.Items;
						foreach (LogEntryData logEntry in items)
						{
							list.Add(ConvertLogEntry(logEntry));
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

		public Log GetLog(int logUID)
		{
			Log result = null;
			try
			{
				CheckConnection();
				LogEntryData logById = _emaLockingConnection.Client.GetLogByID(_emaLockingConnection.LockUID, logUID.ToString());
				// The id is sent as a string and the returned entry's ID is compared with the
				// requested one. A mismatch throws ArgumentException inside the try, so the
				// general catch below catches it and hands it to HandleException rather than
				// letting it reach the caller directly.
				if (logUID != logById.ID)
				{
					throw new ArgumentException("Log entry with id " + logUID + " does not exist");
				}
				result = ConvertLogEntry(logById);
			}
			catch (EndpointNotFoundException ex)
			{
				// Only a 404 in the inner exception's message becomes an ArgumentException. It is
				// thrown from a catch block, so the sibling catch (Exception) does not see it and
				// it goes straight to the caller; other endpoint failures go to HandleException.
				if (ex.InnerException.Message.Contains("404"))
				{
					throw new ArgumentException("Log entry with id " + logUID + " does not exist");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
			return result;
		}

		public Log GetLatestLog()
		{
			try
			{
				CheckConnection();
				CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLatestLogs(_emaLockingConnection.LockUID, 1);
				if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
				{
					LogEntryData[] items = commonCollectionResponseData.Items;
					// Returns on the first item of a count-1 request; null comes back when the
					// reply, its Items or the array is empty.
					foreach (LogEntryData logEntry in items)
					{
						return ConvertLogEntry(logEntry);
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return null;
		}

		public List<Log> GetLatestLogs(int count)
		{
			List<Log> list = new List<Log>();
			try
			{
				CheckConnection();
				CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLatestLogs(_emaLockingConnection.LockUID, count);
				if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
				{
					LogEntryData[] items = commonCollectionResponseData.Items;
					foreach (LogEntryData logEntry in items)
					{
						list.Add(ConvertLogEntry(logEntry));
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return list;
		}

		public List<Log> GetLogsFromDate(string fromDate)
		{
			List<Log> list = new List<Log>();
			try
			{
				CheckConnection();
				// Dates are passed as strings exactly as given, with no parsing here, and the
				// reply is read as a single page.
				CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLogsFromDate(_emaLockingConnection.LockUID, fromDate);
				if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
				{
					LogEntryData[] items = commonCollectionResponseData.Items;
					foreach (LogEntryData logEntry in items)
					{
						list.Add(ConvertLogEntry(logEntry));
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return list;
		}

		public List<Log> GetLogsFromToDate(string fromDate, string toDate)
		{
			List<Log> list = new List<Log>();
			try
			{
				CheckConnection();
				CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLogsFromToDate(_emaLockingConnection.LockUID, fromDate, toDate);
				if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
				{
					LogEntryData[] items = commonCollectionResponseData.Items;
					foreach (LogEntryData logEntry in items)
					{
						list.Add(ConvertLogEntry(logEntry));
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return list;
		}

		public List<Log> GetLogsFromToDate(LogEventType type, string fromDate, string toDate)
		{
			List<Log> list = new List<Log>();
			try
			{
				CheckConnection();
				// The event type is sent as type.ToString(), which is the enum member's name, or
				// its numeric text if the value has no named member.
				CommonCollectionResponseData<LogEntryData> commonCollectionResponseData = _emaLockingConnection.Client.GetLogsFromToDateForLogType(_emaLockingConnection.LockUID, type.ToString(), fromDate, toDate);
				if (commonCollectionResponseData != null && commonCollectionResponseData.Items != null)
				{
					LogEntryData[] items = commonCollectionResponseData.Items;
					foreach (LogEntryData logEntry in items)
					{
						list.Add(ConvertLogEntry(logEntry));
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return list;
		}

		public int GetLogCount()
		{
			try
			{
				CheckConnection();
				// The -1 below is reached only when HandleException returns instead of throwing,
				// which keeps a failure apart from a real count of 0.
				return _emaLockingConnection.Client.GetLogCount(_emaLockingConnection.LockUID).Count;
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return -1;
		}

		public int GetLogCount(string fromDate, string toDate)
		{
			try
			{
				CheckConnection();
				return _emaLockingConnection.Client.GetLogCountFromToDate(_emaLockingConnection.LockUID, fromDate, toDate).Count;
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return -1;
		}

		public int GetLogCount(LogEventType type, string fromDate, string toDate)
		{
			try
			{
				CheckConnection();
				return _emaLockingConnection.Client.GetLogCountFromToDateForType(_emaLockingConnection.LockUID, type.ToString(), fromDate, toDate).Count;
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return -1;
		}

		public void DeleteLogFromToID(int fromId, int toId)
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.DeleteLogFromToID(_emaLockingConnection.LockUID, fromId, toId);
			}
			catch (EndpointNotFoundException ex)
			{
				if (ex.InnerException.Message.Contains("404"))
				{
					throw new ArgumentException($"Log entries within range {fromId} to {toId} do not exist");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
		}

		public void DeleteLogById(int id)
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.DeleteLogByID(_emaLockingConnection.LockUID, id.ToString());
			}
			catch (EndpointNotFoundException ex)
			{
				if (ex.InnerException.Message.Contains("404"))
				{
					throw new ArgumentException("Log entry " + id + " does not exist");
				}
				_emaLockingConnection.HandleException(ex);
			}
			catch (Exception ex2)
			{
				_emaLockingConnection.HandleException(ex2);
			}
		}

		public void DeleteAllLogs()
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.DeleteServiceLogDB(_emaLockingConnection.LockUID);
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
		}

		/// <summary>
		/// Copies fields one to one from the wire record. The timestamp is parsed only when LogUID
		/// is positive, so an entry with ID 0 or below leaves Timestamp unset. Parsing uses the
		/// current culture with RoundtripKind, which keeps the kind the text states; for example, a
		/// trailing Z gives a Utc DateTime. A parse failure throws out of this method and out of
		/// the caller's loop.
		/// </summary>
		private Log ConvertLogEntry(LogEntryData logEntry)
		{
			Log log = new Log();
			log.LogUID = logEntry.ID;
			log.EventType = logEntry.EventType;
			if (log.LogUID > 0)
			{
				log.Timestamp = DateTime.Parse(logEntry.Timestamp, null, System.Globalization.DateTimeStyles.RoundtripKind);
			}
			log.SubjectUID = logEntry.SubjectUID;
			log.Info = logEntry.Info;
			log.AdditionalData = logEntry.AdditionalData;
			log.TAKey = logEntry.TAKey;
			// The face image arrives as base64 text. A null or empty string leaves
			// MatchedFaceImage unset, and any decoding or image-format failure is swallowed, so
			// one bad image does not lose the log entry.
			if (logEntry.MatchedFaceImage != null && logEntry.MatchedFaceImage.Length > 0)
			{
				try
				{
					// The stream stays open for the image's lifetime, as Image.FromStream requires.
					log.MatchedFaceImage = Image.FromStream(new MemoryStream(Convert.FromBase64String(logEntry.MatchedFaceImage)));
				}
				catch (Exception)
				{
				}
			}
			return log;
		}
	}
}
