/*
 * Wraps the native database calls (size query, chunked download, upload by path) for one locked
 * device connection. Each method checks the lock first, then passes the shared handle, "ip:port"
 * address and lock UID to the library and hands the result code to the connection.
 */
using System.Runtime.InteropServices;
using AlraTo.Client.Entities;

namespace AlraTo.Client.CLib_Operators
{
    internal class DatabaseOperator : OperatorBase
    {
        public DatabaseOperator(UMXCLockingConnection lockingConnection)
        {
            Init(lockingConnection);
        }

        public Database GetSize()
        {
            CheckLockState();

            DATABASE_DATA convData = new DATABASE_DATA();
            int result = UMXPrevLib.umxc_getDatabaseSize(PrevHandle, IPAddress, LockUID, ref convData);
            _lockingConnection.HandleException(result);

            return ConvertToDatabase(convData);
        }

        public Database GetDatabase()
        {
            CheckLockState();

            var database = new Database();
            var order = 0;
            while (true)
            {
                var convData = new DATABASE_DATA();
                // Each call gets a fresh unmanaged buffer for the native side to write this
                // chunk's text into, and the buffer is freed once the text is copied out.
                var pData = Marshal.AllocHGlobal(10240000);
                convData.File = pData;
                var result = UMXPrevLib.umxc_getDatabase(PrevHandle, IPAddress, LockUID, order, ref convData);
                _lockingConnection.HandleException(result);
                database.File += Marshal.PtrToStringAnsi(convData.File);
                database.Size += convData.Size;
                Marshal.FreeHGlobal(pData);

                // Chunks are requested with order 0, 1, 2, and so on until one reports status
                // "done". For example, three chunks give File as their texts joined in order and
                // Size as their sum.
                if (convData.Status == "done")
                    break;
                order++;
            }


            return database;
        }

        public void SetDatabase(string path)
        {
            CheckLockState();

            DATABASE_DATA data = new DATABASE_DATA();
            var pFile = Marshal.StringToHGlobalAnsi(path);
            data.File = pFile;

            var result = UMXPrevLib.umxc_setDatabase(PrevHandle, IPAddress, LockUID, data);
            // The path buffer is freed before the result code is handled, so it is released
            // whatever the code is.
            Marshal.FreeHGlobal(pFile);
            _lockingConnection.HandleException(result);
        }

        public Database ConvertToDatabase(DATABASE_DATA data)
        {
            return new Database
            {
                Size = data.Size,
                File = Marshal.PtrToStringAnsi(data.File),
                Status = data.Status
            };
        }
    }
}
