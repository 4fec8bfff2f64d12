/*
 * Generic envelope for list replies from the service, mapped from snake_case JSON keys; the
 * operations classes read Items for the page's entries and HasMore to decide whether to request
 * the next page number.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets {
    [DataContract]
internal class CommonCollectionResponseData<TItem>
{
        [DataMember(Name = "status_code")]
        public int StatusCode { get; set; }

        [DataMember(Name = "reason_phrase")]
        public string ReasonPhrase { get; set; }

        [DataMember(Name = "items")]
        public TItem[] Items { get; set; }

        [DataMember(Name = "page")]
        public int Page { get; set; }

        [DataMember(Name = "page_size")]
        public int PageSize { get; set; }

        [DataMember(Name = "total")]
        public int Total { get; set; }

        [DataMember(Name = "has_more")]
        public bool HasMore { get; set; }
}
}
