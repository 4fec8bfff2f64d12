/*
 * Wraps the device's database endpoints. It can read the database size, download the whole
 * database in indexed chunks, or upload data for a database update as chunks plus a final chunk
 * and a start call. Each method calls CheckConnection first and passes failures to
 * HandleException. The upload methods instead turn an endpoint-not-found error whose inner message
 * contains 404 into an ArgumentException that reaches the caller. The read methods return null
 * when a failure is handled.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;
using System;
using System.IO;
using System.ServiceModel;
using System.Text;

namespace AlraTo.Client.Operators
{
    class DatabaseOperations : OperationsBase
    {
        public DatabaseOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Returns null if the request or the conversion fails and HandleException returns.
        /// </summary>
        public AlraTo.Client.Entities.Database GetSize()
        {
            try
            {
                CheckConnection();
                var sizeResponse = _emaLockingConnection.Client.GetDataBaseSize(_emaLockingConnection.LockUID);
                return ConvertToDatabase(sizeResponse);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return null;
        }

        public AlraTo.Client.Entities.Database GetDatabase()
        {
            try
            {
                CheckConnection();
                int index = 0;
                Database db = new Database();

                // Requests chunks 0, 1, 2 and so on, sending the index as a string. Each chunk's
                // File and Size are added onto db with +=, and only the latest Status is kept.
                // Example: if chunk 0 reports any status other than "done" and chunk 1 reports
                // "done", two requests are made and db holds both chunks combined. The index has
                // no upper bound, so only "done" or an exception ends the loop.
                while (true)
                {
                    var dbResponse = _emaLockingConnection.Client.GetDataBaseByIndex(index.ToString(), _emaLockingConnection.LockUID);
                    db.File += dbResponse.File;
                    db.Size += dbResponse.Size;
                    db.Status = dbResponse.Status;
                    if (dbResponse.Status == "done")
                    {
                        break;
                    }
                    index++;
                }

                return db;
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return null;
        }

        public void SendDataForUpdateDB(string data, string size)
        {
            try
            {
                CheckConnection();
                // The text is sent as its UTF-8 bytes in a stream, and size is passed through as
                // given.
                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                MemoryStream stream = new MemoryStream(byteArray);
                _emaLockingConnection.Client.SendDataForUpdateDB(_emaLockingConnection.LockUID, size, stream);
            }
            catch (EndpointNotFoundException ex)
            {
                // A 404 becomes an ArgumentException thrown out of this method; any other endpoint
                // failure goes to HandleException like other exceptions.
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to send data for update fw.");
                }
                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public void UploadDB()
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.StartUpdateDB(_emaLockingConnection.LockUID);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to upload firmware.");
                }
                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public AlraTo.Client.Packets.FileData SendLastDataForUpdateDB(string data, string size, string totalSize)
        {
            try
            {
                CheckConnection();
                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                MemoryStream stream = new MemoryStream(byteArray);
                // Unlike SendDataForUpdateDB, this also passes totalSize and returns the device's
                // FileData, or null when a failure is handled.
                return _emaLockingConnection.Client.SendLastDataForUpdateDB(_emaLockingConnection.LockUID, size, totalSize, stream);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to send last data for update fw.");
                }
                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return null;
        }

        /// <summary>
        /// Copies Size, File and Status into a new Database; a null argument throws, and the catch
        /// in GetSize handles it.
        /// </summary>
        public AlraTo.Client.Entities.Database ConvertToDatabase(DatabaseResponseData data)
        {
            return new Database()
            {
                Size = data.Size,
                File = data.File,
                Status = data.Status,
            };
        }
    }
}
