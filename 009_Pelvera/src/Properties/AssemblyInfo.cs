using System.Runtime.CompilerServices;

// The engine's rules are tested through its internal steps.
[assembly: InternalsVisibleTo("SPListM.Tests")]
