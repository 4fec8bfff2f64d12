using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    /// <summary>
    /// A bitmap to store on the terminal under FileName, sent base64-encoded.
    /// </summary>
    [DataContract]
    internal class ImageToSaveData
    {
        [DataMember(Name = "filename")]
        public string FileName { get; set; }

        [DataMember(Name = "image")]
        public string Image { get; set; }

        [DataMember(Name = "width")]
        public int Width { get; set; }

        [DataMember(Name = "height")]
        public int Height { get; set; }
    }
}
