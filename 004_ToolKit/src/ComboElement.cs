namespace ToolKit
{
    /// <summary>
    /// The <see cref="ComboElement{T}"/> distinct.
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class ComboElement<T>
    {
        string _text;
        T _value;

        /// <summary>
        /// Gets or sets the text.
        /// </summary>
        /// <value>
        /// The text.
        /// </value>
        public string Text
        {
            get
            {
                return _text;
            }

            set
            {
                _text = value;
            }
        }

        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        /// <value>
        /// The value.
        /// </value>
        public T Value
        {
            get
            {
                return _value;
            }

            set
            {
                _value = value;
            }
        }

        /// <summary>
        /// Gets the string representation of the <see cref="ComboElement{T}"/>
        /// </summary>
        /// <returns></returns>
        public string toString()
        {
            return _text;
        }

        public override string ToString()
        {
            return _text;
        }

        public ComboElement(string _Text, T _Value)
        {
            Text = _Text;
            Value = _Value;
        }

        public ComboElement() { }
    }
}
