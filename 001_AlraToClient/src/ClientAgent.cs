using System.Net.Security;
using System.Runtime.Serialization.Json;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using System.ServiceModel.Web;
using AlraTo.Client.Entities;
using AlraTo.Client.Events;
using AlraTo.Client.Packets;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace AlraTo.Client
{
}
