/*
 * Base for tabs that show a 2D picture in TabInnerImage and a 3D picture in TabOutterImage, both
 * built from BaseImagePath and BaseImageName. A subclass sets those two fields and then calls
 * SetDefaultImages. MouseEnterCommand swaps in variant pictures named by a hovered
 * View.UiGroupCaption, and MouseLeaveCommand puts the defaults back. The folder is chosen again
 * from GLOBAL_STATE each time a picture is set, so one tab can point at different folders as the
 * host type or tool changes.
 */
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.Wpf.Extensions.Base;
using System;
using System.Windows.Input;
using System.Xml.Serialization;
using GalvoLio.Wpf.Extensions.EventsHandlers.WeakAction;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs
{
    public class MouseMoveChangeImageTabBase : TreeViewTabProviderWithAddRemove
    {
        public int SelectedTypeTabIndex { get; set; }
        /// <summary>
        /// File names are appended to this with no separator, so the subclasses shown end it with a
        /// backslash.
        /// </summary>
        public string BaseImagePath = "";
        /// <summary>
        /// Stem of both file names; _2D or _3D, an optional variant and .png are appended to it.
        /// </summary>
        public string BaseImageName = "";
        private ICommand _mouseEnterCommand;
        private ICommand _mouseLeaveCommand;


        /// <summary>
        /// Chains to the other constructor with null add and remove actions.
        /// </summary>
        public MouseMoveChangeImageTabBase() : this(null, null)
        {
        }

        public MouseMoveChangeImageTabBase(WeakAction<TreeViewTabProviderWithAddRemove> addTabAction,
            WeakAction<TreeViewTabProviderWithAddRemove> removeTabAction) : base(
            addTabAction, removeTabAction)
        {
        }

        /// <summary>
        /// Resets both pictures to the files with no variant suffix.
        /// </summary>
        public void SetDefaultImages()
        {
            SetSecondaryImage("");
            SetPrimaryImage("");
        }

        /// <summary>
        /// Example: base name CNC_Nailing_Tab1 with parameter A gives CNC_Nailing_Tab1_3D_A.png,
        /// while a null, empty or whitespace parameter gives CNC_Nailing_Tab1_3D.png.
        /// </summary>
        private void SetSecondaryImage(string parameter)
        {
            if (!string.IsNullOrWhiteSpace(parameter))
            {
                TabOutterImage = GetBaseImagePath() + BaseImageName + "_3D_" + parameter + ".png";
            }
            else
            {
                TabOutterImage = GetBaseImagePath() + BaseImageName + "_3D.png";
            }
        }

        /// <summary>
        /// Returns BaseImagePath, with its leading Images folder swapped for another folder
        /// depending on host type and tool. Example: a path under Resources\Images\Tabs\CNC\ with a
        /// non-Wall host and no steel tool becomes Resources\ImagesFloorWood\Tabs\CNC\. A Wall host
        /// without the steel tool returns the path as is. Replace leaves the path unchanged when it
        /// does not contain the prefix.
        /// </summary>
        private string GetBaseImagePath()
        {
            var appConf = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\Images";
            // Paths under NonSheathingParts use their own Images prefix but follow the same
            // four-way choice.
            if (BaseImagePath.Contains("NonSheathingParts"))
            {
                appConf = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\NonSheathingParts\\Images";
                // For a non-Wall host, the steel tool picks ImagesFloorMetal; otherwise
                // ImagesFloorWood is used.
                if (GLOBAL_STATE.FRAME_HOST_TYPE != HostType.Wall)
                {
                    if (GLOBAL_STATE.IsSteelTool())
                    {
                        return BaseImagePath.Replace(appConf, "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\NonSheathingParts\\ImagesFloorMetal");
                    }
                    return BaseImagePath.Replace(appConf, "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\NonSheathingParts\\ImagesFloorWood");
                }
                // A Wall host with the steel tool uses ImagesM. Without the steel tool, control
                // falls through to the unchanged path.
                if (GLOBAL_STATE.IsSteelTool())
                {
                    return BaseImagePath.Replace(appConf, "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\NonSheathingParts\\ImagesM");
                }
            }
            else
            {
                if (GLOBAL_STATE.FRAME_HOST_TYPE != HostType.Wall)
                {
                    if (GLOBAL_STATE.IsSteelTool())
                    {
                        return BaseImagePath.Replace(appConf, "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\ImagesFloorMetal");
                    }
                    return BaseImagePath.Replace(appConf, "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\ImagesFloorWood");
                }
                if (GLOBAL_STATE.IsSteelTool())
                {
                    return BaseImagePath.Replace(appConf, "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\PartConfiguration\\Resources\\ImagesM");
                }
            }
            
            
            return BaseImagePath;
        }

        /// <summary>
        /// Same naming as the 3D picture but with _2D, written to TabInnerImage.
        /// </summary>
        private void SetPrimaryImage(string parameter)
        {
            if (!string.IsNullOrWhiteSpace(parameter))
            {
                TabInnerImage = GetBaseImagePath() + BaseImageName + "_2D_" + parameter + ".png";
            }
            else
            {
                TabInnerImage = GetBaseImagePath() + BaseImageName + "_2D.png";
            }
        }

        /// <summary>
        /// XmlIgnore keeps the command out of XML serialization of the tab.
        /// </summary>
        [XmlIgnore]
        public ICommand MouseEnterCommand
        {
            // Created on the first read and then reused; the setter can replace it.
            get => _mouseEnterCommand ?? (_mouseEnterCommand = new RelayCommandWithRS(param => { MouseEnter(param); }));
            set => _mouseEnterCommand = value;
        }

        [XmlIgnore]
        public ICommand MouseLeaveCommand
        {
            get => _mouseLeaveCommand ?? (_mouseLeaveCommand = new RelayCommandWithRS(param => { MouseLeave(param); }));
            set => _mouseLeaveCommand = value;
        }

        /// <summary>
        /// Only a View.UiGroupCaption argument changes anything. Null or any other type leaves the
        /// pictures as they are.
        /// </summary>
        private void MouseEnter(object param)
        {
            // Any exception thrown while setting the pictures is caught and dropped, so no error
            // leaves the handler.
            try
            {
                if (param != null)
                {
                    if (param is View.UiGroupCaption value)
                    {
                        // A caption with a blank DisplayImage falls back to the default 2D picture
                        // rather than keeping the previous variant.
                        if (!string.IsNullOrWhiteSpace(value.DisplayImage))
                        {
                            SetPrimaryImage(value.DisplayImage);
                        }
                        else
                        {
                            SetPrimaryImage("");
                        }
                        // The 3D picture is chosen separately, so a caption can change one picture
                        // and reset the other.
                        if (!string.IsNullOrWhiteSpace(value.DisplayImageSecondary))
                        {
                            SetSecondaryImage(value.DisplayImageSecondary);
                        }
                        else
                        {
                            SetSecondaryImage("");
                        }
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Restores the defaults, whatever the argument is.
        /// </summary>
        private void MouseLeave(object param)
        {
            SetDefaultImages();
        }
    }
}
