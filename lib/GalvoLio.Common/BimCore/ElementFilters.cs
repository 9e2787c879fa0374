using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.BimCore.Filtering.ElementFilters;
using GalvoLio.ElementExtentions;

namespace GalvoLio.BimCore.Filtering.ElementFilters
{
    /// <summary>
    /// A test of each element beside what a Revit filter can ask.
    /// </summary>
    public class ElementPredicateFilter
    {
        private readonly Func<Element, bool> _predicate;

        public ElementPredicateFilter(Func<Element, bool> predicate)
        {
            _predicate = predicate;
        }

        public bool Passes(Element element)
        {
            return _predicate(element);
        }
    }
}

namespace GalvoLio.BimCore.Services.ElementFilterProviders
{
    public class CategoryNotTypeElementsFilterProvider
    {
        /// <summary>
        /// The filter of the elements of the categories that are not types.
        /// </summary>
        public ElementFilter Provide(List<BuiltInCategory> categories)
        {
            return new LogicalAndFilter(new ElementMulticategoryFilter(categories), new ElementIsElementTypeFilter(true));
        }
    }
}

namespace GalvoLio.BimCore.Services.ElementProviders
{
    /// <summary>
    /// The elements of the document that pass the filter and the test, collected anew each time.
    /// </summary>
    public class ElementsProviderByElementFilerProvider
    {
        private readonly DocumentContainer _container;
        private readonly ElementFilter _filter;
        private readonly ElementPredicateFilter _predicateFilter;

        public ElementsProviderByElementFilerProvider(DocumentContainer container, ElementFilter filter, ElementPredicateFilter predicateFilter)
        {
            _container = container;
            _filter = filter;
            _predicateFilter = predicateFilter;
        }

        public List<Element> Provide()
        {
            return new FilteredElementCollector(_container.Document).WherePasses(_filter).Where(_predicateFilter.Passes).ToList();
        }
    }
}
