/*
 * Pairs a Revit Element with a KeyValue so both can be passed around as one object.
 */
using Autodesk.Revit.DB;

using GalvoLio.ElementExtentions.StorageClasses;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.Util;

public class ElementAndKeyValue {
	public Element    Element;
	public KeyValue KeyValue;

	/// <summary>
	/// Stores both arguments as given, without null checks.
	/// </summary>
	public ElementAndKeyValue(Element element, KeyValue keyValue) {
		this.Element = element;
		this.KeyValue = keyValue;
	}
}
