using System;
using System.IO;
using System.Xml;
using System.Xml.Serialization;

namespace GalvoLio.Utilities.SerializationUtils
{
	public static class Serializer
	{
		public static void SerializeXml(object serializationObject, string fileName)
		{
			var serializer = new XmlSerializer(serializationObject.GetType());
			using (var writer = new StreamWriter(fileName))
			{
				serializer.Serialize(writer, serializationObject);
			}
		}

		/// <summary>
		/// Reads the object from XML text; with catchExceptions broken text gives null.
		/// </summary>
		public static object DeserializeXml(string xml, Type serializationClass, bool catchExceptions)
		{
			try
			{
				using (var reader = new StringReader(xml))
				{
					return new XmlSerializer(serializationClass).Deserialize(reader);
				}
			}
			catch (Exception) when (catchExceptions)
			{
				return null;
			}
		}

		/// <summary>
		/// Reads the object from the file. With catchExceptions a missing or broken file gives null;
		/// with useCanDeserializeToCheck a file whose root doesn't fit the type gives null.
		/// </summary>
		public static object DeserializeXml(Type serializationClass, string fileName, bool catchExceptions, bool useCanDeserializeToCheck)
		{
			try
			{
				var serializer = new XmlSerializer(serializationClass);
				using (var reader = XmlReader.Create(fileName))
				{
					if (useCanDeserializeToCheck && !serializer.CanDeserialize(reader))
						return null;
					return serializer.Deserialize(reader);
				}
			}
			catch (Exception) when (catchExceptions)
			{
				return null;
			}
		}
	}
}
