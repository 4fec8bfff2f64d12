/*
 * Shared base for the operation classes: it holds the locking connection and exposes its
 * lock-state check.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
    abstract class OperationsBase
    {
        protected UMXLockingConnection _emaLockingConnection;

        protected void CheckConnection()
        {
            _emaLockingConnection.CheckLockState();
        }
    }
}
