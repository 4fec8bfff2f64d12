/*
 * Builds and hands out a WCF web channel for the IRestClient contract that talks to a device at a
 * given address and port. Create must run first: it sets up the binding and endpoint, and in
 * certificate mode it also sets up HTTPS, process-wide TLS and certificate checks. GetClient then
 * opens the factory and creates one client, which it caches until Close. Close and GetClient share
 * _syncLock, and Close drops both the factory and the cached client, so Create has to be called
 * again before the next GetClient.
 */
using System;
using System.ServiceModel.Web;
using System.ServiceModel;
using System.Net;
using System.IO;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace AlraTo.Client
{
    class CALTANORChannelFactory
    {
        private object _syncLock = new object();
        private WebChannelFactory<IRestClient> _webChannelFactory;
        private string _ipAddress;
        private int _port;
        private int _timeout;
        private IRestClient _umxClient;
        private HttpClientCredentialType _clientCredentialType;

        public CALTANORChannelFactory(string ipAddress, int port, HttpClientCredentialType credentialType = HttpClientCredentialType.None)
        {
            this._ipAddress = ipAddress;
            this._port = port;
            this._umxClient = null;
            this._clientCredentialType = credentialType;
        }

        /// <summary>
        /// The timeout is in milliseconds. A negative value becomes 30000, and each millisecond is
        /// turned into 10000 ticks of 100 ns, so 30000 gives 30-second send and receive timeouts.
        /// Returns true when the new factory is still in the Created state, that is, not yet
        /// opened.
        /// </summary>
        public bool Create(int timeout)
        {
            this._timeout = timeout;

            if (timeout < 0)
            {
                this._timeout = 30000;
            }

            // A port of zero or less falls back to 9980, so port 0 gives "host:9980" and port 8080
            // gives "host:8080".
            string hostPort = this._ipAddress + ((_port > 0) ? String.Format(":{0}", _port) : ":9980");

            EndpointAddress address;
            WebHttpBinding binding = new WebHttpBinding();

            binding.SendTimeout = new TimeSpan(10000L * _timeout);
            binding.ReceiveTimeout = new TimeSpan(10000L * _timeout);
            binding.MaxReceivedMessageSize = 0x1312D00;

            binding.ReaderQuotas.MaxStringContentLength = 20000000;
            binding.UseDefaultWebProxy = false;
            
            // Certificate mode sends no client certificate: it switches to HTTPS transport
            // security with Basic credentials, and the user name is set on the factory below.
            if (_clientCredentialType == HttpClientCredentialType.Certificate)
            {
                binding.Security.Transport.ClientCredentialType = HttpClientCredentialType.Basic;
                binding.Security.Mode = WebHttpSecurityMode.Transport;
                address = new EndpointAddress("https://" + hostPort);
            }
            else
            {
                address = new EndpointAddress("http://" + hostPort);
            }

            this._webChannelFactory = new WebChannelFactory<IRestClient>(binding, address.Uri);

            if (_clientCredentialType == HttpClientCredentialType.Certificate)
            {
                _webChannelFactory.Credentials.UserName.UserName = "AlraTo";
                // ServicePointManager settings are static, so the TLS 1.2 choice and the callback
                // below apply to every HTTPS connection in the process, not only to this
                // factory's.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                // Accepts a server certificate that passes normal validation or whose Subject
                // matches one fixed string exactly; any other certificate makes the callback throw
                // instead of returning false.
                ServicePointManager.ServerCertificateValidationCallback = delegate (object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors)
                {
                    if (sslPolicyErrors == SslPolicyErrors.None || certificate.Subject == "E=sales@device-vendor.example, CN=\"Device Vendor Co., Ltd.\", O=\"Device Vendor Co., Ltd.\", L=Sample-si, S=Sample-do, C=KR")
                    {
                        return true;
                    }
                    else
                    {
                        throw new Exception("SSL certificate failed!");
                    }
                };
            }

            return this._webChannelFactory.State == CommunicationState.Created;
        }

        public void Close()
        {
            lock (_syncLock)
            {
                if (this._webChannelFactory != null)
                {
                    this._webChannelFactory.Close();
                    this._webChannelFactory = null;
                    this._umxClient = null;                    
                }
            }
        }

        /// <summary>
        /// Needs a prior Create, since it reads _webChannelFactory without a null check. If the
        /// factory is not open it is opened, and if the state is still not Opened a new factory is
        /// built with the stored timeout. A client cached by an earlier call is returned instead of
        /// a new channel.
        /// </summary>
        public IRestClient GetClient()
        {
            lock (_syncLock)
            {
                if (this._webChannelFactory.State != CommunicationState.Opened)
                {
                    this._webChannelFactory.Open();
                    if (this._webChannelFactory.State != CommunicationState.Opened)
                    {
                        Console.WriteLine("[UMXChannelFactory] The communication state is not 'Opened', so create it again.");
                        this.Create(this._timeout);
                    }
                }

                if (_umxClient == null)
                {
                    // Mono's WCF web client cannot write JSON request bodies: there the calls go
                    // through RestChannel.
                    if (Type.GetType("Mono.Runtime") != null)
                        return _umxClient = (IRestClient)new RestChannel(_webChannelFactory.Endpoint.Address.Uri, _timeout).GetTransparentProxy();

                    return _umxClient = _webChannelFactory.CreateChannel();
                }
                else
                {
                    return _umxClient;
                }
            }
        }
        
        /// <summary>
        /// The address given to the constructor, without the port.
        /// </summary>
        public string IPAddress
        {
            get { return _ipAddress; }
        }
    }
}
