/*
 * Sends card-reading, APB status reset and manual-control commands for one lock through the shared
 * connection's client, addressed by its LockUID. Every method calls CheckConnection first and
 * passes any exception to the connection's HandleException, without the special error mapping used
 * for configuration calls. When that handler returns, the two value getters fall back to "" or -1.
 */
using System;
using System.ServiceModel.Channels;
using AlraTo.Client.Entities;
using AlraTo.Client.Logging;
using AlraTo.Client.Packets;
using AlraTo.Client.Properties;

namespace AlraTo.Client.Operators
{
    /// <summary>
    /// Like ConfigOperations, this class stores only the connection it is given, in the inherited
    /// _emaLockingConnection field.
    /// </summary>
    internal class ControlOperations : OperationsBase
    {
        public ControlOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        public void StartReadCard()
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.StartReadCard(_emaLockingConnection.LockUID);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        public void StopReadCard()
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.StopReadCard(_emaLockingConnection.LockUID);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        public void ClearAPBStatusAll()
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.ClearAPBStatusAll(_emaLockingConnection.LockUID);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Forwards uuid unchecked to clear a single entry; ClearAPBStatusAll needs no identifier.
        /// </summary>
        public void ClearAPBStatus(string uuid)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.ClearAPBStatus(_emaLockingConnection.LockUID, uuid);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Returns the card field of the service's CardData. The "" at the end is reached only
        /// after a failure that HandleException does not rethrow.
        /// </summary>
        public string GetCard()
        {
            try
            {
                CheckConnection();

                CardData response = _emaLockingConnection.Client.GetCardData(_emaLockingConnection.LockUID);

                return response.card;
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return "";
        }

        /// <summary>
        /// The ControlData object is forwarded as is to the service's RequestSetControl; nothing in
        /// it is validated here.
        /// </summary>
        public void RequestManualRequest(ControlData data)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.RequestSetControl(_emaLockingConnection.LockUID, data);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// The operation code goes to SetManualOperation unchanged; GetManualOperationStatus reads
        /// back the current value.
        /// </summary>
        public void RequestManualOperation(int operation)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.SetManualOperation(_emaLockingConnection.LockUID, operation);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Returns the Operation field of the status packet, or -1 when the call fails and
        /// HandleException returns.
        /// </summary>
        public int GetManualOperationStatus()
        {
            try
            {
                CheckConnection();

                ManualOperationData statusData = _emaLockingConnection.Client.GetManualOperationStatus(_emaLockingConnection.LockUID);
                return statusData.Operation;
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
            return -1;
        }
    }
}
