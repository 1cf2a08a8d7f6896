// Stand-in for TMS FlexCel (FlexCel.Core, FlexCel.XlsAdapter, FlexCel.Report): the project only imports these namespaces.
namespace FlexCel.Core { internal static class NamespaceHolder { } }
namespace FlexCel.XlsAdapter { internal static class NamespaceHolder { } }
namespace FlexCel.Report { internal static class NamespaceHolder { } }
