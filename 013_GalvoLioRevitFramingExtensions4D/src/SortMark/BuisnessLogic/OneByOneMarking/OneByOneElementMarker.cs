using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance.Schemas;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Services
{
    public class OneByOneElementMarker
    {
        private readonly DocumentContainer _container;
        private readonly SMOneByOneElementNumberSchemaProvider _schemaProvider;

        public OneByOneElementMarker(DocumentContainer container, SMConfigsRepositoryProvider repository, SMOneByOneElementNumberSchemaProvider schemaProvider)
        {
            _container = container;
            _schemaProvider = schemaProvider;
        }

        /// <summary>
        /// Writes the configuration's mark of the number into the element's text parameter and keeps the
        /// number on the element, in a transaction of its own. False when the element has no such
        /// parameter.
        /// </summary>
        public bool Mark(Element element, SMConfig config, int number)
        {
            var parameter = element.LookupParameter(config.ParameterName ?? "");
            if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.String)
                return false;
            using (var transaction = new Transaction(_container.Document, config.Name))
            {
                transaction.Start();
                parameter.Set(config.Format(number));
                _schemaProvider.Provide().Save(element, new SMOneByOneElementNumber { ConfigName = config.Name, Number = number });
                transaction.Commit();
            }
            return true;
        }
    }
}
