/*
 * Finds devices on the local network over UDP: Send sends one query packet to port 9900, either by
 * broadcast or to a given address, and replies arrive on port 9901. The constructor binds the
 * receiving socket and starts an asynchronous receive. Each Receive callback handles one datagram
 * and then starts the next receive, until Stop closes the socket. Replies are turned into
 * DiscoveryMessage objects and raised through OnReceiveMessage, at most once per device IP between
 * two calls to Send.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Diagnostics;
using AlraTo.Client.Packets;
using AlraTo.Client.Entities;
using AlraTo.Client.Network;

namespace AlraTo.Client
{
    class DiscoveryManager
    {
        private const int CALTANOR_RECV_PORT = 9901;
        private const int CALTANOR_SEND_PORT = 9900;

        public delegate void ReceiveMessageHandler(DiscoveryMessage msg);
        public event ReceiveMessageHandler OnReceiveMessage;

        private UdpClient udp;
        private IAsyncResult ar_;
        private List<string> _searchDevice;

        private string strIP;

        public DiscoveryManager()
        {
            if (udp != null)
            {
                throw new Exception("Alread started, stop first");
            }

            udp = new UdpClient();
            System.Net.IPEndPoint localIpEndPoint = new System.Net.IPEndPoint(System.Net.IPAddress.Any, CALTANOR_RECV_PORT);
            // ReuseAddress together with ExclusiveAddressUse = false lets other sockets on the
            // machine bind port 9901 as well.
            udp.Client.SetSocketOption(System.Net.Sockets.SocketOptionLevel.Socket, System.Net.Sockets.SocketOptionName.ReuseAddress, true);
            udp.ExclusiveAddressUse = false;
            udp.Client.Bind(localIpEndPoint);

            StartListening();
            _searchDevice = new List<string>();
        }

        /// <summary>
        /// Setting udp to null is what ends the receive loop: a callback that runs afterwards
        /// neither reads nor starts another receive. Any exception from Close is swallowed.
        /// </summary>
        public void Stop()
        {
            try
            {
                if (udp != null)
                {
                    udp.Close();
                    udp = null;
                }
            }
            catch
            { }
        }

        /// <summary>
        /// Clears the list of devices already reported, so every device that answers this query is
        /// raised again. An empty band broadcasts; otherwise band must parse as an IP address, or
        /// IPAddress.Parse throws. The packet is 1024 bytes long, with only the first byte set to
        /// 0x0A.
        /// </summary>
        public void Send(string band = "")
        {
            _searchDevice.Clear();
            System.Net.IPEndPoint endpoint = new System.Net.IPEndPoint(!String.IsNullOrEmpty(band) ? System.Net.IPAddress.Parse(band) : System.Net.IPAddress.Broadcast, CALTANOR_SEND_PORT);
            Byte[] data = new Byte[1024];
            data[0] = 0x0A;
            udp.Send(data, data.Length, endpoint);
        }

        void StartListening()
        {
            ar_ = udp.BeginReceive(Receive, new object());
        }

        void Receive(IAsyncResult ar)
        {
            try
            {
                if (udp != null)
                {
                    System.Net.IPEndPoint ip = new System.Net.IPEndPoint(System.Net.IPAddress.Any, CALTANOR_RECV_PORT);
                    byte[] bytes = udp.EndReceive(ar, ref ip);
                    // Only a whole DISCOVERY_MSG is a reply; anything else is skipped and the
                    // listening goes on.
                    if (bytes.Length != System.Runtime.InteropServices.Marshal.SizeOf(typeof(DISCOVERY_MSG)))
                    {
                        // This return still runs the finally block, so the next receive is
                        // started.
                        return;
                    }

                    DISCOVERY_MSG recvMsg = new DISCOVERY_MSG();
                    recvMsg = (DISCOVERY_MSG)UMXUtil.ByteToStructure(bytes, typeof(DISCOVERY_MSG));

                   // A reply is raised only when there is a subscriber. Without one, its IP is not
                   // recorded, so the same device can still be raised later.
                   if (OnReceiveMessage != null && !_searchDevice.Contains(recvMsg.ip))
                    {
                       _searchDevice.Add(recvMsg.ip);
                       OnReceiveMessage(ConvertToDiscoveryMessage(recvMsg));
                    }
                }
            }
            catch (SocketException e)
            {
                Trace.WriteLine(string.Format("SocketException : {0}", e.Message));
            }
            catch (Exception e)
            {
                Trace.WriteLine(string.Format("Exception : {0}", e.Message));
            }
            finally
            {
                // Runs after every datagram, including skipped or failed ones, so one bad packet
                // does not end listening; an error while starting the next receive is only traced.
                try
                {
                    if (udp != null)
                    {
                        StartListening();
                    }
                }
                catch (Exception ex)
                {
                    Trace.WriteLine(string.Format("Exception : {0}", ex.Message));
                }
            }
        }

        /// <summary>
        /// Copies field by field, but some names differ: device_id goes to SerialNumber, ota_ver to
        /// FileName, if_name to Name and tmplate to Template.
        /// </summary>
        private DiscoveryMessage ConvertToDiscoveryMessage(DISCOVERY_MSG msg)
        {
            DiscoveryMessage result = new DiscoveryMessage();

            result.AppVersion = msg.app_ver;
            result.BootVersion = msg.boot_ver;
            result.Command = msg.cmd;
            result.SerialNumber = msg.device_id;
            result.DHCP = msg.dhcp;
            result.FileName = msg.ota_ver;
            result.FirmwareVersion = msg.fw_ver;
            result.FPGA_fps = msg.fpga_fps;
            result.Gateway = msg.gw;
            result.HardwareVersion = msg.hw_ver;
            result.IP = msg.ip;
            result.KernelVersion = msg.kernel_ver;
            result.Mac = msg.mac;
            result.Model = msg.model;
            result.Name = msg.if_name;
            result.RecoveryVersion = msg.recovery_ver;
            result.RootVersion = msg.root_ver;
            result.Site = msg.site;
            result.Subnet = msg.subnet;
            result.Template = msg.tmplate;

            return result;
        }
    }
}
