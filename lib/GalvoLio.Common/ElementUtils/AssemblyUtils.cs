using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class AssemblyUtils
    {
        /// <summary>
        /// The assembly the element is a member of, or the element itself when it is an assembly; else null.
        /// </summary>
        public static AssemblyInstance GetAssemblyFromElement(Element element)
        {
            return element as AssemblyInstance ?? element.Document.GetElement(element.AssemblyInstanceId) as AssemblyInstance;
        }

        /// <summary>
        /// The sheets made for the assembly.
        /// </summary>
        public static List<ViewSheet> GetAssemblySheets(this AssemblyInstance assemblyInstance)
        {
            return new FilteredElementCollector(assemblyInstance.Document).OfClass(typeof(ViewSheet)).Cast<ViewSheet>()
                .Where(x => x.AssociatedAssemblyInstanceId == assemblyInstance.Id).ToList();
        }

        public static List<Element> GetMembers(AssemblyInstance assemblyInstance)
        {
            return assemblyInstance.GetMemberIds().Select(assemblyInstance.Document.GetElement).Where(x => x != null).ToList();
        }

        /// <summary>
        /// The element the assembly was made of: a member not hosted by another member, of the assembly's naming
        /// category when one is.
        /// </summary>
        public static Element GetMainElementOfAssembly(AssemblyInstance assemblyInstance, out List<Element> members)
        {
            var mains = GetMainElementsOfAssembly(assemblyInstance, out _, false, x => x.GetHostElement());
            members = GetMembers(assemblyInstance);
            return mains.FirstOrDefault(x => x.Category?.Id == assemblyInstance.NamingCategoryId) ?? mains.FirstOrDefault() ?? members.FirstOrDefault();
        }

        public static Element GetMainElementOfAssembly(this AssemblyInstance assemblyInstance)
        {
            return GetMainElementOfAssembly(assemblyInstance, out _);
        }

        /// <summary>
        /// The members not hosted by another member; the others are given out. With includeSubComponents the
        /// sub-components of a main element count as main too.
        /// </summary>
        public static List<Element> GetMainElementsOfAssembly(AssemblyInstance assemblyInstance, out List<Element> otherMembers, bool includeSubComponents, Func<Element, Element> getHost)
        {
            var members = GetMembers(assemblyInstance);
            var ids = new HashSet<ElementId>(members.Select(x => x.Id));
            var mains = members.Where(x => getHost(x) == null || !ids.Contains(getHost(x).Id)).ToList();
            if (includeSubComponents)
                mains.AddRange(members.Where(x => !mains.Contains(x) && x is FamilyInstance f && f.SuperComponent != null && mains.Any(m => m.Id == f.SuperComponent.Id)));
            otherMembers = members.Where(x => !mains.Contains(x)).ToList();
            return mains;
        }

        public static void AddMembers(ref AssemblyInstance assemblyInstance, List<Element> elements)
        {
            assemblyInstance.AddMemberIds(elements.Select(x => x.Id).ToList());
        }

        public static void RemoveMembers(ref AssemblyInstance assemblyInstance, List<ElementId> elementIds)
        {
            if (elementIds.Count > 0)
                assemblyInstance.RemoveMemberIds(elementIds);
        }

        /// <summary>
        /// True when another assembly has the assembly's type (is a copy of it).
        /// </summary>
        public static bool HasMoreThanOneAssemblyInstance(AssemblyInstance assemblyInstance)
        {
            return new FilteredElementCollector(assemblyInstance.Document).OfClass(typeof(AssemblyInstance))
                .Count(x => x.GetTypeId() == assemblyInstance.GetTypeId()) > 1;
        }

        public static bool IsAssemblyTypeNameUnocuppied(Document document, string name)
        {
            return !new FilteredElementCollector(document).OfClass(typeof(AssemblyType)).Any(x => x.Name == name);
        }

        /// <summary>
        /// The ids of the assemblies that are still in the model.
        /// </summary>
        public static List<ElementId> GetCreatedAssembliesForViews(List<AssemblyInstance> assemblyInstances)
        {
            return assemblyInstances.Where(x => x != null && x.IsValidObject).Select(x => x.Id).ToList();
        }
    }
}
