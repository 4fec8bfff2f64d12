/*
 * Sends one heartbeat through the locking connection after a lock-state check. On any failure it
 * passes the exception to HandleException and then sets NetState to false.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;
using System;

namespace AlraTo.Client.Operators
{
    class HeartBeatOperations : OperationsBase
    {
        public HeartBeatOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        public void HeartBeat()
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.HeartBeat();
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
                _emaLockingConnection.NetState = false;
            }
        }
    }
}
