using GalvoLio.Revit.CLT.Commands.AddModifyElements;
using GalvoLio.Revit.CLT.Core;

namespace GalvoLio.Revit.CLT.UI.ViewModelsOAK;

/// <summary>
/// The OAK menu of the tools that add members to frames and modify them.
/// </summary>
public class AddModifyMembersViewModel : AddModifyElementsVM
{
    private static bool _disposed = true;
    public static new bool Disposed => _disposed;
    public override void Dispose() { _disposed = true; }

    public AddModifyMembersViewModel(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
        : base(framingSettingsPathsInjectorCLT, "AddModifyMembers")
    {
        _disposed = false;
    }
}

/// <summary>
/// The OAK menu of the tools that edit the members of frames.
/// </summary>
public class EditMembersViewModel : EditElementsVM
{
    private static bool _disposed = true;
    public static new bool Disposed => _disposed;
    public override void Dispose() { _disposed = true; }

    public EditMembersViewModel(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
        : base(framingSettingsPathsInjectorCLT, "EditMembers")
    {
        _disposed = false;
    }
}
