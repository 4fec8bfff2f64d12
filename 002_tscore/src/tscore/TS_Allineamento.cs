using System.ComponentModel;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// Alignment of a segment's entry or exit: a record up to pre minutes before or post minutes
    /// after the segment's time counts as made on that time.
    /// </summary>
    [JsonObject(MemberSerialization.OptIn)]
    public class TS_Allineamento : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        private int _pre;
        private int _post;

        [JsonProperty]
        public int pre
        {
            get { return _pre; }
            set
            {
                if (_pre == value)
                    return;
                _pre = value;
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("pre"));
            }
        }

        [JsonProperty]
        public int post
        {
            get { return _post; }
            set
            {
                if (_post == value)
                    return;
                _post = value;
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("post"));
            }
        }
    }
}
