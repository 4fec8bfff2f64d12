/*
 * Reply holding a single version string under the key version.
 */
using System;
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class VersionResponseData
	{
		[DataMember(Name = "version")]
		internal string Version { get; set; }
	}
}
