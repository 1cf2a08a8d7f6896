using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("PrepsAdding.Tests")]
