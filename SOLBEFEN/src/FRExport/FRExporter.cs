/*
 * Exports a FastReport report to a Word file by running the export in a new application domain
 * that loads the FastReport library from a fixed relative path. ExportToWord creates the domain,
 * creates the loader inside it and calls it through a proxy. The loader copies the report as
 * prepared-report bytes into a report object built from the loaded library, sets the export
 * options by reflection, and writes the file. ExtensionAttribute is also declared here.
 */
using System;
using System.IO;
using FastReport;
using Reflection = System.Reflection;

namespace FRExport
{
    public static class FRExporter
    {
        /// <summary>
        /// Returns true only after the export and the domain unload both finish; any exception is
        /// discarded and yields false.
        /// </summary>
        public static bool ExportToWord(Report rep, string path, bool wisiwig, bool matrixBased)
        {
            try
            {
                // The path is relative, so it resolves against the process's current directory.
                var fastReportDll = @".\FR2023.2.0.0\FastReport.dll";
                var domain = AppDomain.CreateDomain("Domain1");
                // The result is a proxy, so the call below runs inside Domain1.
                var loader = (FRAssemblyLoader)domain.CreateInstanceAndUnwrap(typeof(FRAssemblyLoader).Assembly.FullName, typeof(FRAssemblyLoader).FullName);
                loader.ExportToWord(fastReportDll, rep, path, wisiwig, matrixBased);
                AppDomain.Unload(domain);
                return true;
            } catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Deriving from MarshalByRefObject makes calls on the loader run inside the new domain, where the
        /// library is loaded.
        /// </summary>
        private class FRAssemblyLoader : MarshalByRefObject
            {
            /// <summary>
            /// The loaded library's types are not the compile-time ones, so every member is reached
            /// by name through reflection.
            /// </summary>
            public void ExportToWord(string dllPath, Report rep, string path, bool wisiwig, bool matrixBased)
            {
                var frAss = Reflection.Assembly.LoadFrom(dllPath);
                var word2007ExportType = frAss.GetType("FastReport.Export.OoXML.Word2007Export");
                var reportType = frAss.GetType("FastReport.Report");

                var word2007Export = Activator.CreateInstance(word2007ExportType);
                var _report = Activator.CreateInstance(reportType);

                word2007ExportType.InvokeMember("Wysiwyg",
                    Reflection.BindingFlags.SetProperty,
                    null,
                    word2007Export, new object[] { wisiwig });

                word2007ExportType.InvokeMember("MatrixBased",
                    Reflection.BindingFlags.SetProperty,
                    null,
                    word2007Export, new object[] { matrixBased });

                using (Stream stream = new MemoryStream())
                {
                    rep.SavePrepared(stream);
                    // Rewinding is required, or LoadPrepared would start reading at the end of the
                    // written data.
                    stream.Position = 0;
                    reportType.GetMethod("LoadPrepared", new Type[] { typeof(Stream) }).
                        Invoke(_report, new object[] { stream });
                }

                // The Export overload is matched by exact parameter types, the loaded report type
                // and string.
                word2007ExportType.GetMethod("Export", new Type[] { reportType, typeof(string) }).Invoke(
                    word2007Export, new object[] { _report, path });
            }
        }
    }
}
namespace System.Runtime.CompilerServices
{
    /// <summary>
    /// Declare полезных методов расширения
    /// </summary>
    [AttributeUsage(AttributeTargets.Method, AllowMultiple = false, Inherited = false)]
    public class ExtensionAttribute : Attribute
    {
    }
}
