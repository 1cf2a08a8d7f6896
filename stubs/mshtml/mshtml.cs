// Stand-in for the mshtml interop (Internet Explorer's HTML document interfaces): the members the project reads.
namespace mshtml
{
    public interface IHTMLElement
    {
        object getAttribute(string strAttributeName, int lFlags = 0);
    }

    public interface IHTMLElementCollection : System.Collections.IEnumerable
    {
        int length { get; }
        object item(object name = null, object index = null);
        object tags(object tagName);
    }

    public interface IHTMLDocument2
    {
        IHTMLElementCollection all { get; }
    }
}
