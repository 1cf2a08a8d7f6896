// Stand-in for Devart.Data.Oracle (dotConnect for Oracle): the project only imports the namespace.
namespace Devart.Data.Oracle
{
    internal static class NamespaceHolder { }
}
