/*
 * Reads and removes match records held by the lock service, with each call guarded by
 * CheckConnection and failures passed to HandleException. ClearMatchData combines the other two
 * methods.
 */
using System;
using AlraTo.Client.Exceptions;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
	internal class MatchOperations : OperationsBase
	{
		public MatchOperations(UMXLockingConnection emaLockingConnection)
		{
			_emaLockingConnection = emaLockingConnection;
		}

		public CommonCollectionResponseData<MatchData> GetMatchData()
		{
			CommonCollectionResponseData<MatchData> result = null;
			try
			{
				CheckConnection();
				result = _emaLockingConnection.Client.GetMatchData(_emaLockingConnection.LockUID);
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
			return result;
		}

		public void DeleteMatchData(string encounterId)
		{
			try
			{
				CheckConnection();
				_emaLockingConnection.Client.DeleteMatchData(_emaLockingConnection.LockUID, encounterId);
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
		}

		public void ClearMatchData()
		{
			CommonCollectionResponseData<MatchData> matchData = null;
			try
			{
				CheckConnection();
				// Fetches one reply without paging and deletes each listed item by EncounterId
				// through DeleteMatchData. Each delete has its own try/catch, so if
				// HandleException returns, one failed delete does not stop the rest.
				matchData = _emaLockingConnection.Client.GetMatchData(_emaLockingConnection.LockUID);
				if (matchData != null && matchData.Items != null && matchData.Items.Length > 0)
				{
					MatchData[] items = matchData.Items;
					foreach (MatchData matchData2 in items)
					{
						DeleteMatchData(matchData2.EncounterId);
					}
				}
			}
			catch (Exception ex)
			{
				_emaLockingConnection.HandleException(ex);
			}
		}
	}
}
