/*
 * Manages biometric records and files on the device through the locking connection's client; every
 * call follows CheckConnection and is keyed by LockUID. Records can be listed in two formats,
 * deleted one by one, or cleared by listing both formats and deleting each entry by encounter id.
 * Images and files travel as base64. One index maps to fixed device paths: slots 0–6 hold eye and
 * face captures and are shared by the image savers and createFilename, while slots 7–17 hold
 * logos, text lists, a sound and .hex files. Failures go to HandleException, and only
 * SaveBMP8ImageToDevice also rethrows.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;
using System;

namespace AlraTo.Client.Operators
{
    class BiometricOperations : OperationsBase
    {
        public BiometricOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Lists records in the Ver1 format. Returns null when the call fails and HandleException
        /// returns.
        /// </summary>
        public CommonCollectionResponseData<BiometricData> GetBiometricDataVer1()
        {
            CommonCollectionResponseData<BiometricData> biometricDataCollection = null;
            try
            {
                CheckConnection();
                biometricDataCollection = _emaLockingConnection.Client.GetBiometricDataVer1(_emaLockingConnection.LockUID);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return biometricDataCollection;
        }

        public CommonCollectionResponseData<BiometricData> GetBiometricData()
        {
            CommonCollectionResponseData<BiometricData> biometricDataCollection = null;
            try
            {
                CheckConnection();
                biometricDataCollection = _emaLockingConnection.Client.GetBiometricData(_emaLockingConnection.LockUID);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return biometricDataCollection;
        }

        /// <summary>
        /// Deletes one record by encounter id; a failure is handled here and not thrown to the
        /// caller.
        /// </summary>
        public void DeleteBiometricData(string encounterId)
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.DeleteBiometricData(_emaLockingConnection.LockUID, encounterId);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Deletes every entry from both listings, the current format first and then Ver1. A null
        /// response, null Items or empty Items skips that listing. Each delete goes through
        /// DeleteBiometricData, which catches its own failures, so unless HandleException throws,
        /// one failed delete does not stop the loop. Example: 2 entries in the first listing and 1
        /// in Ver1 give three delete calls, each with its own CheckConnection.
        /// </summary>
        public void ClearBiometricData()
        {
            CommonCollectionResponseData<BiometricData> biometricDataCollection = null;
            try
            {
                CheckConnection();
                biometricDataCollection = _emaLockingConnection.Client.GetBiometricData(_emaLockingConnection.LockUID);
                if (biometricDataCollection != null && biometricDataCollection.Items != null && biometricDataCollection.Items.Length > 0)
                {
                    foreach (var eovmuBiometricData in biometricDataCollection.Items)
                    {
                        DeleteBiometricData(eovmuBiometricData.EncounterId);
                    }
                }
                biometricDataCollection = _emaLockingConnection.Client.GetBiometricDataVer1(_emaLockingConnection.LockUID);
                if (biometricDataCollection != null && biometricDataCollection.Items != null && biometricDataCollection.Items.Length > 0)
                {
                    foreach (var eovmuBiometricData in biometricDataCollection.Items)
                    {
                        DeleteBiometricData(eovmuBiometricData.EncounterId);
                    }
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public void SaveBMP8ImageToDevice(int index, byte[] image, int w, int h)
        {
            try
            {
                CheckConnection();

                ImageToSaveData imageToSaveData = new ImageToSaveData();
                // The index picks the device file for 8-bit images: 0 left eye, 1 right eye, 4 far
                // on face, 6 near on face. Indices 2, 3 and 5 return without sending anything;
                // SaveBMP24ImageToDevice writes 3 and 5, and neither method writes 2. An index
                // outside 0–6 matches no case, so the request is sent with FileName as the
                // constructor left it.
                switch (index)
                {
                    case 0:
                        imageToSaveData.FileName = "/usr/local/share/ALRATO/Images/lefteye.bmp";
                        break;
                    case 1:
                        imageToSaveData.FileName = "/usr/local/share/ALRATO/Images/righteye.bmp";
                        break;
                    case 2:
                        //iris off face
                        return;
                    case 3:
                        //far off face
                        return;
                    case 4:
                        imageToSaveData.FileName = "/usr/local/share/ALRATO/Images/faron.bmp";
                        break;
                    case 5:
                        //near off face
                        return;
                    case 6:
                        imageToSaveData.FileName = "/usr/local/share/ALRATO/Images/nearon.bmp";
                        break;
                }

                // The pixel bytes go out as base64, with width and height passed as given.
                imageToSaveData.Image = Convert.ToBase64String(image);
                imageToSaveData.Width = w;
                imageToSaveData.Height = h;

                _emaLockingConnection.Client.SaveBMP8ImageToDevice(_emaLockingConnection.LockUID, imageToSaveData);
            }
            catch (Exception ex)
            {
                // HandleException receives a new InvalidOperationException carrying only the
                // original message. The original exception is then rethrown, so failures here
                // reach the caller, unlike in the other methods of this class.
                _emaLockingConnection.HandleException(new InvalidOperationException(ex.Message));
                throw;
            }
        }

        public void SaveBMP24ImageToDevice(int index, byte[] image, int w, int h)
        {
            ImageToSaveData imageToSaveData = new ImageToSaveData();
            try
            {
                CheckConnection();

                // Only 3 (far off face) and 5 (near off face) are written as 24-bit BMPs; every
                // other index in 0–6 returns without sending.
                switch (index)
                {
                    case 0:
                        //left
                        return;
                    case 1:
                        //right
                        return;
                    case 2:
                        //iris off face
                        return;
                    case 3:
                        imageToSaveData.FileName = "/usr/local/share/ALRATO/Images/faroff.bmp";
                        break;
                    case 4:
                        //far on face
                        return;
                    case 5:
                        imageToSaveData.FileName = "/usr/local/share/ALRATO/Images/nearoff.bmp";
                        break;
                    case 6:
                        //near on face
                        return;
                }

                imageToSaveData.Image = Convert.ToBase64String(image);
                imageToSaveData.Width = w;
                imageToSaveData.Height = h;

                _emaLockingConnection.Client.SaveBMP24ImageToDevice(_emaLockingConnection.LockUID, imageToSaveData);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Maps a slot index to a device path. Slots 0–6 need a non-empty uuid and otherwise yield
        /// ""; for example, index 2 with uuid "abc" gives
        /// /usr/local/share/ALRATO/Images/abc_irisoff.bmp. Slots 7–13, 16 and 17 ignore uuid, while
        /// 14 and 15 insert it as is into a custom logo or sound path. Any other index returns "",
        /// which callers treat as nothing to do.
        /// </summary>
        public string createFilename(int index, string uuid)
        {
            string filename = "";
            switch (index)
            {
                case 0:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_lefteye.bmp";
                    }
                    break;
                case 1:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_righteye.bmp";
                    }
                    break;
                case 2:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_irisoff.bmp";
                    }
                    break;
                case 3:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_faroff.bmp";
                    }
                    break;
                case 4:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_faron.bmp";
                    }
                    break;
                case 5:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_nearoff.bmp";
                    }
                    break;
                case 6:
                    if (uuid != "")
                    {
                        filename = "/usr/local/share/ALRATO/Images/" + uuid + "_nearon.bmp";
                    }
                    break;
                case 7:
                    filename = "/usr/local/share/ALRATO/gui/logo/pc_enroll_logo.png";
                    break;
                case 8:
                    filename = "/usr/local/share/ALRATO/gui/logo/screenSaver_854x420.png";
                    break;
                case 9:
                    filename = "/usr/local/share/ALRATO/job_code_list.txt";
                    break;
                case 10:
                    filename = "/usr/local/share/ALRATO/time_schedule.txt";
                    break;
                case 11:
                    filename = "/usr/local/share/ALRATO/holiday.txt";
                    break;
                case 12:
                    filename = "/usr/local/share/ALRATO/shift_schedule.txt";
                    break;
                case 13:
                    filename = "/usr/local/share/ALRATO/ta_schedule.txt";
                    break;
                case 14:
                    filename = $"/usr/local/share/ALRATO/gui/logo/custom/{uuid}.png";
                    break;
                case 15:
                    filename = $"/usr/local/share/ALRATO/sound/custom/{uuid}.wav";
                    break;
                case 16:
                    filename = $"/usr/local/share/ALRATO/update_temp/rfid.hex";
                    break;
                case 17:
                    filename = $"/usr/local/share/ALRATO/update_temp/efio.hex";
                    break;
            }
            return filename;
        }

        public void SaveFileToDevice(int index, byte[] file, string uuid)
        {
            try
            {
                CheckConnection();
                // An empty path, from an unknown index or an eye or face slot with an empty uuid,
                // makes this call do nothing.
                string filename = this.createFilename(index, uuid);
                if (filename != "")
                {
                    FileData fileToSaveData = new FileData();
                    fileToSaveData.file = Convert.ToBase64String(file);
                    // size is the raw byte count before encoding; for example, 3 bytes become 4
                    // base64 characters but size is sent as 3.
                    fileToSaveData.size = file.Length;

                    _emaLockingConnection.Client.SaveFileToDevice(_emaLockingConnection.LockUID, filename, fileToSaveData);
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public byte[] LoadFileFromDevice(int index, string uuid)
        {
            try
            {
                CheckConnection();
                string filename = this.createFilename(index, uuid);
                if (filename != "")
                {
                    FileData fileData = _emaLockingConnection.Client.LoadFileFromDevice(_emaLockingConnection.LockUID, filename);
                    // Bytes are returned only when the reply exists, its base64 text is non-empty,
                    // size is positive and the decoded length equals size. For example, size 3
                    // with text that decodes to 3 bytes returns those bytes, while size 4 with the
                    // same text falls through to null. Every other path, including handled
                    // failures, ends in the null below.
                    if ((fileData != null) && (fileData.file != "") && (fileData.size > 0))
                    {
                        var rt = Convert.FromBase64String(fileData.file);
                        if (fileData.size == rt.Length)
                        {
                            return rt;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return null;
        }
    }
}
