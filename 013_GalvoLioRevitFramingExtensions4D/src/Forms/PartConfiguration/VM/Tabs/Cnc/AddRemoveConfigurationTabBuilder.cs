/*
 * Fluent builder for a TreeViewTabProviderWithAddRemove. InitNew gives an empty builder. Each Set
 * method stores one value and returns the same builder, so calls chain. Build then copies the
 * stored values into a new tab: the add and remove WeakAction values go into the tab's
 * constructor, and the rest go into its properties. No setter checks its argument, so unset or
 * null values reach the tab unchanged.
 */
using System;
using GalvoLio.Wpf.Extensions.EventsHandlers.WeakAction;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class AddRemoveConfigurationTabBuilder
    {
        private string _tagName;
        private string _displayName;
        /// <summary>
        /// Default inner image, kept unless SetTabInnerImage is called; passing null to that setter
        /// replaces it with null.
        /// </summary>
        private string _tabInnerImage = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\SidingNailing_Tab_2D.png";
        /// <summary>
        /// This field has no setter, so every built tab gets TabOutterImageVisible false.
        /// _groupBoxDisplayName likewise has no setter and stays null.
        /// </summary>
        private bool _tabOutterImageVisible = false;
        private string _groupBoxDisplayName;
        private WeakAction<TreeViewTabProviderWithAddRemove> _addTabAction;
        private WeakAction<TreeViewTabProviderWithAddRemove> _removeTabAction;
        private object _dataContext;

        public static AddRemoveConfigurationTabBuilder InitNew()
        {
            return  new AddRemoveConfigurationTabBuilder();
        }

        public AddRemoveConfigurationTabBuilder SetTagName(string tagName)
        {
            _tagName = tagName;
            return this;
        }


        public AddRemoveConfigurationTabBuilder SetDisplayName(string displayName)
        {
            _displayName = displayName;
           return this;
        }


        public AddRemoveConfigurationTabBuilder SetTabInnerImage(string tabInnerImage)
        {
            _tabInnerImage = tabInnerImage;
            return this;
        }


        public AddRemoveConfigurationTabBuilder SetAddTabAction(WeakAction<TreeViewTabProviderWithAddRemove> action)
        {
            _addTabAction = action;
            return this;
        }


        public AddRemoveConfigurationTabBuilder SetRemoveTabAction(WeakAction<TreeViewTabProviderWithAddRemove> action)
        {
            _removeTabAction = action;
            return this;
        }

        public AddRemoveConfigurationTabBuilder SetDataContext(Object dataContext)
        {
            _dataContext = dataContext;
            return this;
        }

        /// <summary>
        /// Each call makes a new tab from the current values, so one builder can build several
        /// tabs. Those tabs then share the same action and data context objects.
        /// </summary>
        public TreeViewTabProviderWithAddRemove Build()
        {
            return new TreeViewTabProviderWithAddRemove(_addTabAction, _removeTabAction)
            {
                TAG = _tagName,
                DisplayName = _displayName,
                TabInnerImage = _tabInnerImage,
                TabOutterImageVisible = _tabOutterImageVisible,
                GroupBoxDisplayName = _groupBoxDisplayName,
                Data = _dataContext
            };
        }
    }
}
