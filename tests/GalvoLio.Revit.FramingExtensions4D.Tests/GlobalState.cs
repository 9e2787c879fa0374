using Xunit;

namespace GalvoLio.Revit.FramingExtensions4D.Tests;

/// <summary>
/// The tests that set the framing tools' global state run one after another.
/// </summary>
[CollectionDefinition("Global state")]
public class GlobalStateCollection
{
}
