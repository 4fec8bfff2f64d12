/*
 * Tests the client library against a FakeTerminal whose On table maps each terminal operation name
 * to a canned reply and whose Last gives the arguments recorded for the latest call of an
 * operation. Most tests build such a terminal, lock a connection on it and hand that connection to
 * a UMXClient, then check both what the client returns and what it sent. The rest run pieces with
 * no terminal: mapping of lock errors and status codes, routing of monitored log entries to
 * events, conversion of YUV frames, the discovery message layout, and a discovery listener fed
 * over loopback UDP.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Runtime.InteropServices;
using System.ServiceModel;
using System.ServiceModel.Description;
using System.Threading;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Events;
using AlraTo.Client.Network;
using AlraTo.Client.Packets;
using Xunit;

namespace AlraTo.Client.Tests
{
    public class ClientTests
    {
        /// <summary>
        /// Answers the calls every connected test relies on: TryLock grants lock L1,
        /// GetCameraConfig reports the given camera mode and SetCameraConfig succeeds; tests add or
        /// replace On entries for other operations.
        /// </summary>
        static FakeTerminal Terminal(string cameraMode = "Slave")
        {
            var t = new FakeTerminal();
            t.On["TryLock"] = a => new LockResponseData { LockUID = "L1" };
            t.On["GetCameraConfig"] = a => new CameraConfigurationData { SerialNumber = "SN1", CameraMode = cameraMode };
            t.On["SetCameraConfig"] = a => new CameraControlResponseData { Success = true, Status = "Success set mode" };
            return t;
        }

        /// <summary>
        /// The lock is taken before the connection is handed over, so later client calls pass the
        /// lock check that an unconnected client fails.
        /// </summary>
        static UMXClient Connected(FakeTerminal t)
        {
            var client = new UMXClient();
            var connection = t.Connection();
            connection.TryLock("", "");
            client._emaLockingConnection = connection;
            client.IPAddress = "127.0.0.1";
            return client;
        }

        /// <summary>
        /// Gives an empty bitmap of the given size and pixel format as a base-64 BMP file, the form
        /// in which the fake replies carry images.
        /// </summary>
        static string Bmp(int w, int h, PixelFormat format = PixelFormat.Format24bppRgb)
        {
            using (var bmp = new Bitmap(w, h, format))
            using (var ms = new MemoryStream())
            {
                bmp.Save(ms, ImageFormat.Bmp);
                return Convert.ToBase64String(ms.ToArray());
            }
        }

        [Fact]
        public void LockTakesTheTerminalsLockUidAndUnlockGivesItBack()
        {
            var t = Terminal();
            var connection = t.Connection();
            // An unlocked connection fails the lock check.
            Assert.Throws<LockStateException>(() => connection.CheckLockState());

            connection.TryLock("", "");
            Assert.Equal(LockState.Locked, connection.LockState);
            Assert.Equal("L1", connection.LockUID);
            // With empty credentials the lock request carries the ID root.
            Assert.Equal("root", ((LockData)t.Last("TryLock")[0]).ID);
            // A second TryLock on a locked connection throws instead of locking again.
            Assert.Throws<LockStateException>(() => connection.TryLock("", ""));

            connection.Unlock();
            // Unlock hands back the uid that TryLock received.
            Assert.Equal("L1", t.Last("Unlock")[0]);
            Assert.Equal(LockState.Unlocked, connection.LockState);
            Assert.Throws<LockStateException>(() => connection.Unlock());
        }

        [Fact]
        public void LockRefusalsMapToTheirStates()
        {
            var t = Terminal();
            // A 409 Conflict does not throw from TryLock; it only leaves the state
            // LockHeldByAnother.
            t.On["TryLock"] = a => { throw new ProtocolException("The remote server returned an unexpected response: (409) Conflict."); };
            var connection = t.Connection();
            connection.TryLock("", "");
            Assert.Equal(LockState.LockHeldByAnother, connection.LockState);

            // A 400 Bad Request, in contrast, throws, and the message reports a wrong password.
            t.On["TryLock"] = a => { throw new ProtocolException("The remote server returned an unexpected response: (400) Bad Request."); };
            var ex = Assert.Throws<LockStateException>(() => connection.TryLock("admin", "bad"));
            Assert.Contains("password is incorrect", ex.Message);

            // A client that was never given a connection is not connected and refuses calls with
            // LockStateException.
            var client = new UMXClient();
            Assert.False(client.IsConnected());
            Assert.Throws<LockStateException>(() => client.GetFaces());
        }

        [Fact]
        public void HandleExceptionAlwaysRethrowsAndMarksLostLocksAndNetwork()
        {
            var connection = Terminal().Connection();
            connection.TryLock("", "");
            connection.NetState = true;

            // An error unrelated to the network or the lock is rethrown as the same object and
            // leaves the lock state untouched.
            var other = new InvalidOperationException("x");
            Assert.Same(other, Assert.Throws<InvalidOperationException>(() => connection.HandleException(other)));
            Assert.Equal(LockState.Locked, connection.LockState);

            // An endpoint failure wrapping a WebException is also rethrown unchanged, and it
            // clears NetState, which the test set true before.
            var down = new EndpointNotFoundException("There was no endpoint listening", new WebException("Unable to connect"));
            Assert.Same(down, Assert.Throws<EndpointNotFoundException>(() => connection.HandleException(down)));
            Assert.False(connection.NetState);

            // A 401 Unauthorized breaks the lock: it turns into LockStateException, the state
            // becomes Broken and every later lock check fails.
            Assert.Throws<LockStateException>(() => connection.HandleException(new ProtocolException("(401) Unauthorized")));
            Assert.Equal(LockState.Broken, connection.LockState);
            Assert.Throws<LockStateException>(() => connection.CheckLockState());
        }

        [Fact]
        public void NativeStatusCodesPassOrThrow()
        {
            var connection = Terminal().Connection();
            // Codes 1, 200, 201 and 204 count as success and throw nothing; 404 gives
            // ArgumentException and -9 InvalidOperationException.
            foreach (int ok in new[] { 1, 200, 201, 204 })
                connection.HandleException(ok);
            Assert.Throws<ArgumentException>(() => connection.HandleException(404));
            Assert.Throws<InvalidOperationException>(() => connection.HandleException(-9));

            // A 409 while Locking both sets LockHeldByAnother and throws, unlike the
            // ProtocolException path of TryLock, which only sets the state.
            connection.LockState = LockState.Locking;
            Assert.Throws<LockStateException>(() => connection.HandleException(409));
            Assert.Equal(LockState.LockHeldByAnother, connection.LockState);
        }

        [Fact]
        public void ScheduleTypesTravelAsZeroAndOne()
        {
            var t = Terminal();
            var client = Connected(t);
            client.AddAccessSchedule(new List<Schedule>
            {
                new Schedule { Type = Schedule_Type.Schedule, Condition = Schedule_Repeat_Type.RepeatedSchedule },
                new Schedule { Type = Schedule_Type.SpecialDay, Condition = Schedule_Repeat_Type.OneTimeSchedule }
            });
            // The items are the second argument of AddScheduleInfos; each enum travels as its
            // numeral string, so Schedule and RepeatedSchedule give "0", SpecialDay and
            // OneTimeSchedule "1".
            var sent = ((ScheduleInfoDataEx)t.Last("AddScheduleInfos")[1]).Items;
            Assert.Equal(new[] { "0", "1" }, sent.Select(s => s.Type));
            Assert.Equal(new[] { "0", "1" }, sent.Select(s => s.Condition));

            // Reading maps the strings back: Type "1" becomes SpecialDay and Condition "0"
            // RepeatedSchedule.
            t.On["GetScheduleInfos"] = a => new CommonCollectionResponseData<ScheduleInfoData> { Items = new[] { new ScheduleInfoData { Type = "1", Condition = "0" } } };
            var read = client.GetAccessSchedule().Single();
            Assert.Equal(Schedule_Type.SpecialDay, read.Type);
            Assert.Equal(Schedule_Repeat_Type.RepeatedSchedule, read.Condition);

            t.On["GetSpecialDay"] = a => new CommonCollectionResponseData<SpecialDayData> { Items = new SpecialDayData[0] };
            client.GetAccessSpecialday(Schedule_Type.SpecialDay, "u1");
            // The schedule type is sent to GetSpecialDay the same way, as its numeral string in
            // the second argument.
            Assert.Equal("1", t.Last("GetSpecialDay")[1]);
        }

        [Fact]
        public void CameraModeNamesOfTheDevicesPageReachTheDeviceModes()
        {
            // A terminal in Recog mode reads as CameraMode.Disabled; Preview is then written as
            // Slave and NONE as Recog.
            var t = Terminal("Recog");
            var client = Connected(t);
            Assert.Equal(CameraMode.Disabled, client.GetCameraMode());

            client.SetCameraMode(CameraMode.Preview);
            Assert.Equal("Slave", ((CameraConfigurationData)t.Last("SetCameraConfig")[1]).CameraMode);
            client.SetCameraMode(CameraMode.NONE);
            Assert.Equal("Recog", ((CameraConfigurationData)t.Last("SetCameraConfig")[1]).CameraMode);
            Assert.Equal(UploadFile.TimeSchedule, UploadFile.TimeZone);

            // Disconnect gives the lock back, sending Unlock with L1.
            client.Disconnect();
            Assert.False(client.IsConnected());
            Assert.Equal("L1", t.Last("Unlock")[0]);
        }

        [Fact]
        public void MonitoredLogEntriesBecomeAccessMatchOrDeviceEvents()
        {
            // The monitor is driven by calling RaiseLog directly, so null arguments suffice here.
            var monitor = new MatchMonitorThread(null, null, 1000);
            var events = new List<object>();
            monitor.AccessEventLog += e => events.Add(e);
            monitor.MatchLog += e => events.Add(e);
            monitor.DeviceEventLog += e => events.Add(e);

            // Four logs give six events: each Recognition log raises an access event and then a
            // match event (indices 0 to 3), the Network log one device event, and the unlisted
            // type Recognition2 one device event of type Unknown.
            monitor.RaiseLog(new Log { EventType = "Recognition", SubjectUID = "u1", AdditionalData = "Denied/Face" });
            monitor.RaiseLog(new Log { EventType = "Recognition", SubjectUID = "u2", AdditionalData = "Unknown" });
            monitor.RaiseLog(new Log { EventType = "Network", Info = "link up" });
            monitor.RaiseLog(new Log { EventType = "Recognition2" });

            Assert.Equal(AccessEventResult.Denied, ((AccessEventLogEventArgs)events[0]).Result);
            Assert.Equal(MatchType.Denied, ((MatchLogEventArgs)events[1]).Type);
            // An Unknown match drops the subject uid even though the log carried u2.
            Assert.Null(((MatchLogEventArgs)events[3]).SubjectUID);
            Assert.Equal(LogEventType.Network, ((DeviceEventLogEventArgs)events[4]).Type);
            Assert.Equal(LogEventType.Unknown, ((DeviceEventLogEventArgs)events[5]).Type);
        }

        [Fact]
        public void EveryRestMethodIsAnOperation()
        {
            // Only methods marked as WCF operation contracts become operations, so the counts
            // differ as soon as any IRestClient method lacks the attribute.
            var contract = ContractDescription.GetContract(typeof(IRestClient));
            Assert.Equal(typeof(IRestClient).GetMethods().Length, contract.Operations.Count);
        }

        [Fact]
        public void CaptureDecodesPreviewAndBiometricData()
        {
            var t = Terminal();
            t.On["GetVersion"] = a => new VersionResponseData { Version = "1.2.34" };
            t.On["StartCamera"] = a => new CameraControlResponseData { Success = true, Status = "Started camera" };
            t.On["GetPreviewData"] = a => new PreviewResponseData { LeftEye = Bmp(4, 2, PixelFormat.Format8bppIndexed), RightEye = "", FaceImage = Bmp(6, 4), AvgDistance = 300 };
            int polls = 0;
            // The first two polls get null and only the third gets the record, so the capture has
            // to keep polling until data arrives.
            t.On["GetBiometricDataVer1"] = a => ++polls < 3 ? null : new CommonCollectionResponseData<BiometricData>
            {
                Items = new[] { new BiometricData { EncounterId = "E1", Timestamp = "2026-01-02T03:04:05", LeftEye = Bmp(8, 6, PixelFormat.Format8bppIndexed), RightEye = "", LeftEyeQualityOk = true } }
            };
            var client = Connected(t);
            Preview preview = null;
            CaptureCompletedEventArgs done = null;
            var finished = new ManualResetEvent(false);
            // Only the first preview is kept.
            client.onPreviewImage += e => preview = preview ?? e.FaceIrisCapture;
            client.onCaptureCompleted += e => { done = e; finished.Set(); };
            // An error also ends the wait, so a failed capture fails the asserts below instead of
            // hanging until the timeout.
            client.onCaptureError += e => finished.Set();

            client.StartCapture(true, false, false, false, true, false, 0);
            Assert.True(finished.WaitOne(10000));

            Assert.Equal(300, preview.AvgDistance);
            Assert.Equal(6, preview.FaceImage.Width);
            // The empty RightEye string comes back as null rather than as an image.
            Assert.Null(preview.RightEye);
            Assert.True(done.CaptureData.Completed);
            Assert.Equal("E1", done.CaptureData.EncounterId);
            Assert.Equal(8, done.CaptureData.LeftEye.Width);
            // Once the capture completes, the client deletes the encounter it read, passing its id
            // as the second argument.
            Assert.Equal("E1", t.Last("DeleteBiometricData")[1]);
            Assert.True((bool)t.Last("StartCamera")[5]);
        }

        [Fact]
        public void CaptureNeedsSlaveMode()
        {
            var client = Connected(Terminal("Recog"));
            // Outside Slave mode both capture and card reading throw, and the exception carries
            // the terminal's mode.
            Assert.Equal("Recog", Assert.Throws<InvalidCaptureModeException>(() => client.StartCapture()).CameraMode);
            Assert.Throws<InvalidCaptureModeException>(() => client.StartReadCard());
        }

        [Fact]
        public void YuvFramesBecomeRotatedBitmapsAndFlipSwapsRows()
        {
            int w = 4, h = 2;
            // The frame is w*h data bytes followed by a 56-byte trailer holding the height at
            // trailer offset 18, the width at 22 and the bytes Y and U at its end; with w=4 and
            // h=2 the frame is 64 bytes.
            var frame = new byte[w * h + 56];
            for (int i = 0; i < w * h; i += 4) { frame[i] = 128; frame[i + 1] = 235; frame[i + 2] = 128; frame[i + 3] = 16; }
            BitConverter.GetBytes(h).CopyTo(frame, w * h + 18);
            BitConverter.GetBytes(w).CopyTo(frame, w * h + 22);
            frame[frame.Length - 2] = (byte)'Y';
            frame[frame.Length - 1] = (byte)'U';
            UMXUtil.CheckYUVSub2AndGenerateBmp(ref frame);
            // The frame is replaced by a 54-byte header plus three bytes a pixel: 54 + 8 * 3 = 78
            // bytes.
            Assert.Equal(54 + w * h * 3, frame.Length);
            // The rotation is checked by a byte of 255 at the first pixel and a byte of 0 at h * 3
            // = 6 bytes on.
            Assert.Equal(255, frame[54]);
            Assert.Equal(0, frame[54 + h * 3]);

            // An all-zero 60-byte buffer is not accepted as a frame and the reference comes back
            // null.
            var bad = new byte[60];
            UMXUtil.CheckYUVSub2AndGenerateBmp(ref bad);
            Assert.Null(bad);

            // A 4x2 24bpp BMP stores 12-byte rows from offset 54; the flip moves the marked first
            // byte of the first stored row to the start of the other row, 54 + 12 = 66.
            var bmp = Convert.FromBase64String(Bmp(4, 2));
            bmp[54] = 7;
            UMXUtil.VerticalFlip(ref bmp);
            Assert.Equal(0, bmp[54]);
            Assert.Equal(7, bmp[54 + 12]);
        }

        [Fact]
        public void DiscoveryMessageIs1024BytesWithFixedOffsets()
        {
            // Discovery datagrams are read through this layout, so the struct must marshal to
            // exactly 1024 bytes with each field at these offsets.
            Assert.Equal(1024, Marshal.SizeOf(typeof(DISCOVERY_MSG)));
            var offsets = new Dictionary<string, int> { { "mac", 1 }, { "dhcp", 33 }, { "if_name", 39 }, { "ip", 55 }, { "gw", 87 }, { "subnet", 119 }, { "model", 151 }, { "fw_ver", 183 }, { "device_id", 199 }, { "app_ver", 295 }, { "site", 311 }, { "ota_ver", 343 }, { "fpga_fps", 407 }, { "tmplate", 411 } };
            foreach (var o in offsets)
                Assert.Equal(o.Value, (int)Marshal.OffsetOf(typeof(DISCOVERY_MSG), o.Key));
        }

        [Fact]
        public void DiscoveryRepliesAreParsedOncePerTerminalAndOtherDatagramsSkipped()
        {
            // The reply is filled at the struct offsets: ip at 55, model at 151, device_id at 199,
            // app_ver at 295 and the first template byte at 411; site at 311 stays zero and is
            // read as an empty string.
            var reply = new byte[1024];
            Action<string, int> put = (s, at) => System.Text.Encoding.ASCII.GetBytes(s).CopyTo(reply, at);
            put("127.0.0.7", 55);
            put("iRIS-170", 151);
            put("SN0042", 199);
            put("1.2.34", 295);
            reply[411] = 0x5A;

            var found = new List<DiscoveryMessage>();
            var manager = new DiscoveryManager();
            // The handler runs on the listener's side, so the list is locked.
            manager.OnReceiveMessage += m => { lock (found) found.Add(m); };
            try
            {
                using (var udp = new UdpClient())
                {
                    // A 10-byte datagram goes first; it is too short to be a reply and must not
                    // produce a message.
                    udp.Send(new byte[10], 10, new IPEndPoint(IPAddress.Loopback, 9901));
                    // The same reply is sent twice with pauses for the listener, yet Single below
                    // requires exactly one message for that IP.
                    for (int i = 0; i < 2; i++)
                    {
                        udp.Send(reply, reply.Length, new IPEndPoint(IPAddress.Loopback, 9901));
                        Thread.Sleep(300);
                    }
                }
            }
            finally
            {
                // Stop sits in finally so the manager is stopped even when sending throws.
                manager.Stop();
            }
            var m1 = found.Single(m => m.IP == "127.0.0.7");
            Assert.Equal("iRIS-170", m1.Model);
            Assert.Equal("SN0042", m1.SerialNumber);
            Assert.Equal("1.2.34", m1.AppVersion);
            Assert.Equal("", m1.Site);
            Assert.Equal(0x5A, m1.Template[0]);
        }
    }
}
