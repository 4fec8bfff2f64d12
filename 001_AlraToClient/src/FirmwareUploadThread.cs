/*
 * Sends a firmware image to the device in the background through the ConfigOperations given to the
 * constructor. DoWork reads the file named by Filename in chunks of 786432 bytes, which is three
 * quarters of half the 2097152-byte buffer, and Base64-encodes each one before sending it. The
 * Forceupgrade flag picks the force-update calls instead of the normal ones for every chunk. The
 * final call also carries the total file length and returns a status text that decides "Success"
 * or "Fail" in UploadCompletedEventArgs. Progress goes out through ProgressStatusEvent after each
 * chunk, so a handler must be attached before RunWorkerAsync.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Threading;
using AlraTo.Client.Packets;
using AlraTo.Client.Operators;

namespace AlraTo.Client
{
    class FirmwareUploadThread : BackgroundWorker
    {
        internal delegate void ProgressStatusEventHandler(int progressStatusEventArgs);
        internal event ProgressStatusEventHandler ProgressStatusEvent;

        internal delegate void TimeOutEventHandler();
        internal event TimeOutEventHandler TimeOutEvent;

        internal delegate void DoneStatusEventHandler(string doneStatusEventArgs);

        private string _uploadCompletedEventArgs = "";
        private string _filename = "";
        private ConfigOperations _configOperations = null;
        private bool _forceupgrade;
        static int REST_BUF_SIZE = 2097152;
        static int REST_BUF_HALF_SIZE = REST_BUF_SIZE / 2;
        static int REST_UPLOAD_BUFFER_SIZE = REST_BUF_HALF_SIZE / 4 * 3;

        internal FirmwareUploadThread(ConfigOperations configOperations)
        {
            _configOperations = configOperations;

            DoWork += new DoWorkEventHandler(_backgroundWorker_DoWork);          
        }

        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            BackgroundWorker worker = sender as BackgroundWorker;

            FileInfo fileInfo = new FileInfo(_filename);
            int fileSize = fileInfo.Exists ? (int)fileInfo.Length : 0;
            // A missing file yields length 0 and the text "0"; that text is sent with the final
            // chunk as the total size.
            string str = fileInfo.Exists ? fileInfo.Length.ToString() : "0";

            if (File.Exists(_filename))
            {
                using (FileStream fs = File.OpenRead(_filename))
                {
                    int readContLength = 0;
                    Boolean notTheLast = true;

                    int bytes_to_read = REST_UPLOAD_BUFFER_SIZE;
                    string lastStatus = "";
                    // Checked before each chunk. After a cancel, or when the file is missing or
                    // empty, control falls through to Result false and Cancel true, which
                    // RunWorkerCompleted sees as a cancellation.
                    while (!worker.CancellationPending)
                    {
                        byte[] file_data;
                        // A remainder of at most one chunk marks the final send.
                        if ((fileSize - readContLength) > REST_UPLOAD_BUFFER_SIZE)
                        {
                            bytes_to_read = REST_UPLOAD_BUFFER_SIZE;
                            // ****** IMPORTANT: must re-create the buffer !!! ******
                            file_data = new byte[REST_UPLOAD_BUFFER_SIZE];
                        }
                        else
                        {
                            notTheLast = false;
                            // The last buffer holds exactly the remainder so its Base64 text
                            // covers only file bytes; an empty file makes this 0, Read returns 0
                            // and the loop breaks before sending.
                            bytes_to_read = fileSize - readContLength;

                            // ****** IMPORTANT: must re-create the buffer !!! ******
                            file_data = new byte[bytes_to_read];
                        }

                        int bytes_read = fs.Read(file_data, 0, bytes_to_read);
                        if (bytes_read > 0)
                        {
                            if (notTheLast)
                            {
                                // Forceupgrade is read again for every chunk, so changing it while
                                // the worker runs would split one upload across both call pairs.
                                if (!_forceupgrade)
                                {
                                    _configOperations.SendDataForUpdateFW(Convert.ToBase64String(file_data), bytes_to_read.ToString());
                                }
                                else
                                {
                                    _configOperations.SendDataForForceUpdateFW(Convert.ToBase64String(file_data), bytes_to_read.ToString());
                                }
                                
                            }
                            else
                            {
                                if (!_forceupgrade)
                                { 
                                   FileData fd = _configOperations.SendLastDataForUpdateFW(Convert.ToBase64String(file_data), bytes_to_read.ToString(), str);
                                   lastStatus = fd.file;
                                }
                                else
                                {
                                    FileData fd = _configOperations.SendLastDataForForceUpdateFW(Convert.ToBase64String(file_data), bytes_to_read.ToString(), str);
                                    lastStatus = fd.file;
                                }
                            }

                            // Adds a whole chunk even for a shorter final one; a 1,572,864-byte
                            // file reports 786432 / 15728 = 50, then 1572864 / 15728 = 100.
                            readContLength = readContLength + REST_UPLOAD_BUFFER_SIZE;
                            // Files below 100 bytes report 100 outright, because fileSize / 100
                            // would be 0 and the division would throw.
                            int progressBarReadStatus = fileSize < 100 ? 100 : readContLength / (fileSize / 100);
                            ProgressStatusEvent(progressBarReadStatus);
                            

                            if (notTheLast == false)
                            {
                                // Success needs the exact text "Upload success" from the final
                                // call; anything else sets "Fail" while Result stays true, since
                                // the whole file was sent.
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

        /// <summary>
        /// When true, both the chunk calls and the final status call use the force-update variants.
        /// </summary>
        public bool Forceupgrade
        {
            get { return _forceupgrade; }
            set { _forceupgrade = value; }
        }

        public string Filename
        {
            get { return _filename; }
            set { _filename = value; }
        }
    }
}
