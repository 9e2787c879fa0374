// Stand-in for the Revit API: tags of elements, each at its head in the view that owns it.
//   <element id="40" class="IndependentTag" ownerView="10" tagged="20" head="1,0,2" leader="false"/>
using System.Collections.Generic;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public enum TagMode { TM_ADDBY_CATEGORY = 0, TM_ADDBY_MULTICATEGORY = 1, TM_ADDBY_MATERIAL = 2 }

    public enum TagOrientation { Horizontal = 0, Vertical = 1 }

    public partial class IndependentTag : Element
    {
        private ElementId _taggedId = ElementId.InvalidElementId;

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Tags;

        public XYZ TagHeadPosition { get; set; } = XYZ.Zero;
        public bool HasLeader { get; set; }
        public TagOrientation TagOrientation { get; set; }

        public ICollection<ElementId> GetTaggedLocalElementIds() => new List<ElementId> { _taggedId };

        /// <summary>
        /// The tag mode is ignored here, so every tag is made the same way; in Revit it chooses
        /// between a category, a multi-category and a material tag.
        /// </summary>
        public static IndependentTag Create(Document document, ElementId ownerViewId, Reference referenceToTag, bool addLeader, TagMode tagMode, TagOrientation tagOrientation, XYZ pnt)
        {
            if (document.GetElement(referenceToTag.ElementId) == null)
                throw new Exceptions.ArgumentException("The reference is not of an element of the document.");
            var tag = new IndependentTag { _taggedId = referenceToTag.ElementId, OwnerViewId = ownerViewId, TagHeadPosition = pnt, HasLeader = addLeader, TagOrientation = tagOrientation };
            return document.AddElement(tag);
        }

        internal override void ReadXml(XElement xml)
        {
            _taggedId = new ElementId((long?)xml.Attribute("tagged") ?? -1);
            TagHeadPosition = xml.Attribute("head") != null ? XYZ.Parse((string)xml.Attribute("head")) : XYZ.Zero;
            HasLeader = (bool?)xml.Attribute("leader") ?? false;
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("tagged", _taggedId.Value);
            xml.SetAttributeValue("head", TagHeadPosition.ToText());
            xml.SetAttributeValue("leader", HasLeader);
        }
    }
}
