/*
 * Uploads a file to the device database from a background worker. DoWork opens the file named by
 * Filename and reads it in fixed chunks. It Base64-encodes each chunk and hands it to the
 * DatabaseOperations passed to the constructor. The last chunk goes through a separate call that
 * also carries the total length and returns the device's status text. After each chunk a
 * percentage goes out through ProgressStatusEvent, and the outcome ends up in
 * UploadCompletedEventArgs and in the worker's Result.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Threading;
using AlraTo.Client.Packets;
using AlraTo.Client.Operators;

namespace AlraTo.Client
{
    class DatabaseUploadThread : BackgroundWorker
    {
        internal delegate void ProgressStatusEventHandler(int progressStatusEventArgs);
        internal event ProgressStatusEventHandler ProgressStatusEvent;

        internal delegate void TimeOutEventHandler();
        internal event TimeOutEventHandler TimeOutEvent;

        internal delegate void DoneStatusEventHandler(string doneStatusEventArgs);

        private string _uploadCompletedEventArgs = "";
        private string _filename = "";
        DatabaseOperations _dbOperations = null;
        static int REST_BUF_SIZE = 2097152;
        static int REST_BUF_HALF_SIZE = REST_BUF_SIZE / 2;
        /// <summary>
        /// Chunk size is three quarters of half of REST_BUF_SIZE: 2097152 / 2 = 1048576, then
        /// 1048576 / 4 * 3 = 786432 bytes, whose Base64 text is exactly 1048576 characters.
        /// </summary>
        static int REST_UPLOAD_BUFFER_SIZE = REST_BUF_HALF_SIZE / 4 * 3;

        /// <summary>
        /// DoWork reads _filename only when the worker runs, so Filename may be set any time before
        /// RunWorkerAsync.
        /// </summary>
        internal DatabaseUploadThread(DatabaseOperations dbOperations)
        {
            _dbOperations = dbOperations;

            DoWork += new DoWorkEventHandler(_backgroundWorker_DoWork);
        }
 
        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            BackgroundWorker worker = sender as BackgroundWorker;

            FileInfo fileInfo = new FileInfo(_filename);
            int fileSize = fileInfo.Exists ? (int)fileInfo.Length : 0;
            // A missing file gives size 0 and the string "0"; this string is the total length sent
            // with the final chunk.
            string str = fileInfo.Exists ? fileInfo.Length.ToString() : "0";

            if (File.Exists(_filename))
            {
                using (FileStream fs = File.OpenRead(_filename))
                {
                    int readContLength = 0;
                    Boolean notTheLast = true;

                    int bytes_to_read = REST_UPLOAD_BUFFER_SIZE;
                    string lastStatus = "";
                    // Cancellation is checked once per chunk. Cancelling, a missing file and an
                    // empty file all end at Result false with Cancel set, and nothing is sent for
                    // the last two.
                    while (!worker.CancellationPending)
                    {
                        byte[] file_data;
                        // A remainder of at most one chunk makes this the final send.
                        if ((fileSize - readContLength) > REST_UPLOAD_BUFFER_SIZE)
                        {
                            bytes_to_read = REST_UPLOAD_BUFFER_SIZE;
                            // ****** IMPORTANT: must re-create the buffer !!! ******
                            file_data = new byte[REST_UPLOAD_BUFFER_SIZE];
                        }
                        else
                        {
                            notTheLast = false;
                            // The final buffer is sized to the exact remainder so no unread zero
                            // bytes get encoded; a 1,000,000-byte file sends 786432 bytes, then
                            // 213568.
                            bytes_to_read = fileSize - readContLength;

                            // ****** IMPORTANT: must re-create the buffer !!! ******
                            file_data = new byte[bytes_to_read];
                        }
                        
                        int bytes_read = fs.Read(file_data, 0, bytes_to_read);
                        if (bytes_read > 0)
                        {
                            if (notTheLast)
                            {
                                _dbOperations.SendDataForUpdateDB(Convert.ToBase64String(file_data), bytes_to_read.ToString());
                            }
                            else
                            {
                                FileData fd = _dbOperations.SendLastDataForUpdateDB(Convert.ToBase64String(file_data), bytes_to_read.ToString(), str);
                                lastStatus = fd.file;
                            }

                            // A full chunk is counted even for the shorter final one, hence the
                            // cap at 100: for 2,000,000 bytes the steps are 39, 78, then 117
                            // capped to 100.
                            readContLength = readContLength + REST_UPLOAD_BUFFER_SIZE;
                            // Under 100 bytes the result is fixed at 100, because fileSize / 100
                            // would be zero and the division would throw.
                            int progressBarReadStatus = fileSize < 100 ? 100 : readContLength / (fileSize / 100);
                            ProgressStatusEvent(progressBarReadStatus > 100 ? 100 : progressBarReadStatus);

                            if (notTheLast == false)
                            {
                                // Only the exact reply "Upload success" counts; any other text
                                // gives "Fail", yet Result is still true because the final chunk
                                // did go out.
                                if (lastStatus == "Upload success")
                                {
                                    ProgressStatusEvent(100);
                                    _uploadCompletedEventArgs = "Success";
                                    e.Result = true;
                                    return;
                                }

                                _uploadCompletedEventArgs = "Fail";
                                e.Result = true;
                                return;
                            }

                            Thread.Sleep(10);
                        }
                        else if (!notTheLast)
                        {
                            break;
                        }
                    }
                }
            }

            e.Result = false;
            e.Cancel = true;
        }

        internal string UploadCompletedEventArgs
        {
            get { return _uploadCompletedEventArgs; }
        }

        public string Filename
        {
            get { return _filename; }
            set { _filename = value; }
        }
    }
}
