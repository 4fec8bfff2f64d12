/*
 * Starts one separate terminal process on a free loopback port and exercises UMXClient against it
 * over the network. The process is seeded from a temporary JSON start file holding two logs and a
 * small preview image. StandIn is an xUnit class fixture: it is built once before the tests of
 * StandInTests and disposed after them, so every test shares the same process and whatever it
 * stores. Most tests go through Cycle, writing in one connection and reading back in a second,
 * which shows the data is held by the terminal and not by the client.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Network;
using Xunit;

namespace AlraTo.Client.Tests
{
    /// <summary>
    /// The stand-in terminal (stubs/CMITerminal) run as a process on a free loopback port, with two
    /// logs and a preview frame in its start file.
    /// </summary>
    public class StandIn : IDisposable
    {
        public readonly string Address;
        readonly Process process;
        readonly string data = Path.GetTempFileName();

        public StandIn()
        {
            // Binding to port 0 makes the system pick a free port; the listener is stopped at once
            // so the child process can bind that port itself.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            string face;
            // A 6 by 4 bitmap, saved as BMP and base64-encoded, becomes the preview face;
            // CaptureShowsTheTerminalsPreview checks its width of 6.
            using (var bmp = new Bitmap(6, 4))
            using (var ms = new MemoryStream())
            {
                bmp.Save(ms, ImageFormat.Bmp);
                face = Convert.ToBase64String(ms.ToArray());
            }
            // The second log carries no user_uuid, only an info text, so the subject is checked
            // only on the first.
            File.WriteAllText(data, "{\"logs\":[{\"id\":1,\"event_type\":\"Recognition\",\"timestamp\":\"2026-01-02T08:00:00\",\"user_uuid\":\"7\",\"additional_data\":\"Accepted/Iris\"},"
                + "{\"id\":2,\"event_type\":\"Network\",\"timestamp\":\"2026-01-03T08:00:00\",\"info\":\"link up\"}],\"preview\":{\"face_image\":\"" + face + "\",\"avg_distance\":300}}");
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            // Walks up from the test binaries until it finds a folder holding stubs; the terminal
            // executable is looked for below it.
            while (!Directory.Exists(Path.Combine(dir, "stubs")))
                dir = Path.GetDirectoryName(dir.TrimEnd('/'));
            // The child gets the port and the start file path as its two arguments, with both
            // paths quoted.
            var start = new ProcessStartInfo("mono", "\"" + Path.Combine(dir, "stubs/CMITerminal/bin/Debug/net48/CMITerminal.exe") + "\" " + port + " \"" + data + "\"") { UseShellExecute = false };
            process = Process.Start(start);
            Address = "127.0.0.1:" + port;
            // Polls the port every 200 ms for up to 50 tries (about 10 s) and returns at the first
            // accepted connection; if none is accepted, the constructor still returns.
            for (int i = 0; i < 50; i++)
            {
                try { new TcpClient("127.0.0.1", port).Close(); return; }
                catch (SocketException) { Thread.Sleep(200); }
            }
        }

        /// <summary>
        /// Connects as the devices page does.
        /// </summary>
        public UMXClient Connect()
        {
            var client = new UMXClient();
            // Connect must succeed here, so any test that uses this fails at once if the terminal
            // refuses.
            Assert.True(client.Connect(Address, "", false, true, true, false, -1, false, false, "", ""));
            return client;
        }

        public void Dispose()
        {
            // The process is killed, not asked to stop, and the start file is removed after it.
            process.Kill();
            File.Delete(data);
        }
    }

    public class StandInTests : IClassFixture<StandIn>
    {
        readonly StandIn terminal;

        public StandInTests(StandIn terminal)
        {
            this.terminal = terminal;
        }

        /// <summary>
        /// Every connection made here is closed even if work throws, and the client must report
        /// itself disconnected afterwards, so a later Cycle or test can take the terminal's lock.
        /// </summary>
        void Cycle(Action<UMXClient> work)
        {
            var client = terminal.Connect();
            try
            {
                Assert.True(client.IsConnected());
                work(client);
            }
            finally
            {
                client.Disconnect();
            }
            Assert.False(client.IsConnected());
        }

        [Fact]
        public void UsersAndSubjectsAreKeptByTheTerminal()
        {
            Cycle(c =>
            {
                c.AddUserInfo(new UserInfo { UUID = "7", Card = "4455" });
                c.AddSubject(new Subject { SubjectUID = "7", FirstName = "Ada", LastName = "Neri", EnrolTemplate = new EnrolTemplate(new byte[] { 1, 2 }, new byte[] { 3 }) });
            });
            Cycle(c =>
            {
                Assert.Equal("4455", c.GetUserInfoByUUID("7").Card);
                // Single over all users expects that no other test in the shared process adds user
                // info.
                Assert.Equal("7", c.GetAllUserInfo().Single().UUID);
                Assert.Equal("Ada Neri", c.GetUserList().Single(u => u.UserUUID == "7").UserName);
                Assert.Equal(new byte[] { 1, 2 }, c.GetSubjects().Single().EnrolTemplate.LeftEyeTemplate);
                // Adding a subject whose UID is already held throws ArgumentException.
                Assert.Throws<ArgumentException>(() => c.AddSubject(new Subject { SubjectUID = "7", EnrolTemplate = new EnrolTemplate(new byte[] { 1, 2 }, new byte[] { 3 }) }));
            });
        }

        [Fact]
        public void FacesAreKeptByTheTerminal()
        {
            Cycle(c => c.AddFace(new Face { UserID = "8", SubId = 1, EnrolFaceFeature = new EnrolFaceFeature(new byte[] { 9, 8, 7 }) }));
            Cycle(c =>
            {
                var face = c.GetFaces().Single(f => f.UserID == "8");
                Assert.Equal(1, face.SubId);
                Assert.Equal(new byte[] { 9, 8, 7 }, face.EnrolFaceFeature.FaceFeature);
                Assert.Contains("does not exist", Assert.Throws<ArgumentException>(() => c.GetFaces("none")).Message);
            });
        }

        [Fact]
        public void LogsComeFromTheStartFileAndAreDeleted()
        {
            Cycle(c =>
            {
                var logs = c.GetLogs();
                // Both logs from the start file come back in id order, and the Recognition log's
                // user_uuid becomes SubjectUID.
                Assert.Equal(new[] { 1, 2 }, logs.Select(l => l.LogUID));
                Assert.Equal("7", logs[0].SubjectUID);
                Assert.Equal(new DateTime(2026, 1, 3, 8, 0, 0), logs[1].Timestamp);
                Assert.Equal(2, c.GetLogCount());
                c.DeleteAllLogs();
            });
            // DeleteAllLogs acts on the terminal itself, so a later connection sees no logs.
            Cycle(c => Assert.Empty(c.GetLogs()));
        }

        [Fact]
        public void ConfigValuesAndFilesAreReadBack()
        {
            Cycle(c =>
            {
                c.SetConfigInt("launcher.door.relay", 5);
                c.SetConfigString("launcher.site", "Hall");
                c.SaveFileToDevice(UploadFile.TimeZone, new byte[] { 1, 0, 2 }, "");
            });
            Cycle(c =>
            {
                Assert.Equal(5, c.GetConfigInt("launcher.door.relay"));
                Assert.Equal("Hall", c.GetConfigString("launcher.site"));
                Assert.Throws<ArgumentException>(() => c.GetConfigInt("launcher.none"));
                Assert.Equal(new byte[] { 1, 0, 2 }, c.LoadFileFromDevice(UploadFile.TimeSchedule, ""));
                // A file kind that was never saved reads back as null, not as an empty array.
                Assert.Null(c.LoadFileFromDevice(UploadFile.Holiday, ""));
            });
        }

        [Fact]
        public void CaptureShowsTheTerminalsPreview()
        {
            Cycle(c =>
            {
                c.SetCameraMode(CameraMode.Preview);
                Assert.Equal(CameraMode.Slave, c.GetCameraMode());
                var seen = new ManualResetEvent(false);
                Image face = null;
                // The handler runs off the test thread; the event lets the test wait up to 10 s
                // for the first frame.
                c.onPreviewImage += e => { face = e.FaceIrisCapture.FaceImage; seen.Set(); };
                c.StartCapture(true, true, false, false, true, true, 0);
                Assert.True(seen.WaitOne(10000));
                c.StopCapture();
                Assert.Equal(6, face.Width);
                // The mode is set back to NONE so that tests which follow in the shared process
                // start from it.
                c.SetCameraMode(CameraMode.NONE);
            });
        }

        [Fact]
        public void TheLockRefusesOthersAndAWrongPassword()
        {
            var other = new UMXClient();
            // These refusals throw while nothing else holds the lock; inside Cycle, a plain
            // Connect is refused with false instead.
            Assert.Throws<LockStateException>(() => other.Connect(terminal.Address, "", false, false, false, false, -1, false, false, "root", "wrong"));
            Assert.Throws<InvalidSerialNumberException>(() => other.Connect(terminal.Address, "SN1", true, false, false, false));
            Cycle(c =>
            {
                Assert.False(other.Connect(terminal.Address, "", false, false, false, false));
                Assert.False(other.IsConnected());
            });
            // Nothing answers on port 1 here, and that failure surfaces as DeviceNotFoundException
            // rather than as false.
            Assert.Throws<DeviceNotFoundException>(() => other.Connect("127.0.0.1:1", "", false, false, false, false, 2000));
        }

        [Fact]
        public void DiscoveryFindsTheTerminal()
        {
            var client = new UMXClient();
            var found = new ManualResetEvent(false);
            DiscoveryMessage reply = null;
            client.onDiscoveryResult += m => { reply = m; found.Set(); };
            try
            {
                // The search is aimed at the loopback address; the reply handler fires on another
                // thread, so the test waits up to 5 s.
                client.StartSearchDevice("127.0.0.1");
                Assert.True(found.WaitOne(5000));
            }
            finally
            {
                // Stopped in finally so the search never outlives the test, whether or not a reply
                // came.
                client.StopSearchDevice();
            }
            Assert.Equal("127.0.0.1", reply.IP);
            Assert.Equal("CMITerminal", reply.Model);
        }
    }
}
