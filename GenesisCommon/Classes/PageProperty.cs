/*
 * A name paired with an object value, both settable after construction; it has the same shape as
 * CommandParameter but is a separate type.
 */
namespace Genesis.Common.Classes
{
    public class PageProperty
    {
        protected string name;
        protected object value;

        public PageProperty(string Name, object Value)
        {
            name = Name;
            value = Value;
        }

        public string Name
        {
            get { return name; }
            set { name = value; }
        }

        public object Value
        {
            get { return this.value; }
            set { this.value = value; }
        }
    }
}
