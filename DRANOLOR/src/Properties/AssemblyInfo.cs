using System.Runtime.CompilerServices;

// The tests (tests/DRANOLOR.Tests) reach the internal plan-succession check clsPlanVerify.
[assembly: InternalsVisibleTo("DRANOLOR.Tests")]
