/*
 * Extends ClientInfo with a single Preview property, FaceIrisCapture.
 */
using AlraTo.Client.Entities;

namespace AlraTo.Client.Events
{
	public class PreviewImageEventArgs : ClientInfo
	{
		public Preview FaceIrisCapture { get; set; }
	}
}
