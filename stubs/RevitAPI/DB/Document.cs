// Stand-in for the Revit API: the in-memory document, its transactions and the element collector.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Autodesk.Revit.ApplicationServices;

namespace Autodesk.Revit.DB
{
    public partial class Document
    {
        private readonly SortedDictionary<long, Element> _elements = new SortedDictionary<long, Element>();
        private readonly Stack<XElement> _snapshots = new Stack<XElement>();
        internal int _openTransactions;
        private long _nextId = 1;

        internal Document(Application application)
        {
            Application = application;
            Create = new Creation.Document(this);
        }

        public Application Application { get; }
        public Creation.Document Create { get; }
        public Settings Settings { get; } = new Settings();
        public string Title { get; set; } = "Model";
        public string PathName { get; internal set; } = "";
        public DisplayUnit DisplayUnitSystem { get; internal set; } = DisplayUnit.METRIC;
        public bool IsModifiable => _openTransactions > 0;

        public ProjectInfo ProjectInformation => Elements.OfType<ProjectInfo>().FirstOrDefault();

        internal View _activeView;
        internal readonly List<View> _openViews = new List<View>();

        /// <summary>
        /// When no view is remembered as active, or it has left the document, this stub falls back
        /// to the first view in id order, whereas Revit gives the view that is active in the user
        /// interface.
        /// </summary>
        public View ActiveView => _activeView != null && Contains(_activeView) ? _activeView : Elements.OfType<View>().FirstOrDefault();

        /// <summary>The model's project location, or the shared coordinates' own origin when the model names none.</summary>
        public ProjectLocation ActiveProjectLocation => Elements.OfType<ProjectLocation>().FirstOrDefault() ?? new ProjectLocation();

        internal IEnumerable<Element> Elements => _elements.Values.ToList();

        internal bool Contains(Element element) => _elements.TryGetValue(element.Id.Value, out var e) && ReferenceEquals(e, element);

        public Element GetElement(ElementId id) => id != null && _elements.TryGetValue(id.Value, out var e) ? e : null;

        public Element GetElement(string uniqueId) => Elements.FirstOrDefault(e => e.UniqueId == uniqueId);

        public Element GetElement(Reference reference) => GetElement(reference.ElementId);

        internal void CheckModifiable()
        {
            if (!IsModifiable)
                throw new Exceptions.ModificationOutsideTransactionException();
        }

        /// <summary>Adds a new element under the next free id.</summary>
        internal T AddElement<T>(T element) where T : Element
        {
            CheckModifiable();
            element.Id = new ElementId(_nextId++);
            element.Document = this;
            _elements[element.Id.Value] = element;
            ApplyBindings(element);
            return element;
        }

        internal void ApplyBindings(Element element)
        {
            foreach (var binding in _bindings.Where(b => b.Category == element.Category?.BuiltInCategory && element.LookupParameter(b.Name) == null))
                element.AddParameter(binding.Name, binding.StorageType, null);
        }

        /// <summary>The project parameters: the elements of the category have them, new ones too.</summary>
        internal readonly List<(string Name, BuiltInCategory Category, StorageType StorageType)> _bindings = new List<(string, BuiltInCategory, StorageType)>();

        /// <summary>Deletes the element and what depends on it (a family's types, a type's instances, a host's inserts).</summary>
        public ICollection<ElementId> Delete(ElementId id)
        {
            CheckModifiable();
            var deleted = new List<ElementId>();
            DeleteWithDependents(id, deleted);
            return deleted;
        }

        public ICollection<ElementId> Delete(ICollection<ElementId> ids)
        {
            CheckModifiable();
            var deleted = new List<ElementId>();
            foreach (var id in ids.ToList())
                DeleteWithDependents(id, deleted);
            return deleted;
        }

        private void DeleteWithDependents(ElementId id, List<ElementId> deleted)
        {
            var element = GetElement(id);
            if (element == null)
                return;
            _elements.Remove(id.Value);
            deleted.Add(id);
            foreach (var dependent in Elements.Where(e => DependsOn(e, id)).ToList())
                DeleteWithDependents(dependent.Id, deleted);
        }

        internal virtual bool DependsOn(Element element, ElementId id) =>
            element.GetTypeId() == id
            || (element is FamilySymbol s && s.FamilyId == id)
            || (element is FamilyInstance f && f.HostId == id)
            || OnView(element, id)
            || Dependents.Any(rule => rule(element, id));

        /// <summary>More rules by which an element goes with the one it depends on.</summary>
        internal static readonly List<Func<Element, ElementId, bool>> Dependents = new List<Func<Element, ElementId, bool>>();

        /// <summary>
        /// The body is empty in this stub, unlike Revit, which regenerates the model's geometry and
        /// dependent values here.
        /// </summary>
        public void Regenerate()
        {
        }

        /// <summary>
        /// This stub writes its own XML model file to the path, not a Revit project file.
        /// </summary>
        public void SaveAs(string path)
        {
            ModelFile.Write(this).Save(path);
            PathName = path;
        }

        /// <summary>
        /// This stub closes nothing, ignores saveModified and always returns true, unlike Revit,
        /// which closes the document and saves it first when asked to.
        /// </summary>
        public bool Close(bool saveModified) => true;

        internal void PushSnapshot() => _snapshots.Push(ModelFile.Write(this));

        internal void DropSnapshot() => _snapshots.Pop();

        internal void RestoreSnapshot() => Load(_snapshots.Pop());

        internal void Load(XElement model)
        {
            _elements.Clear();
            _bindings.Clear();
            ModelFile.Read(this, model);
            _nextId = _elements.Count == 0 ? 1 : _elements.Keys.Max() + 1;
        }

        internal void Put(Element element)
        {
            element.Document = this;
            _elements[element.Id.Value] = element;
        }
    }

    public enum TransactionStatus { Uninitialized = 0, Started = 1, RolledBack = 2, Committed = 3 }

    /// <summary>Common part of the three kinds of transaction: each keeps a snapshot of the model to return to. A transaction
    /// or group starts only while no transaction is open, a sub-transaction only inside one.</summary>
    public abstract partial class TransactionBase : IDisposable
    {
        protected readonly Document _document;
        private TransactionStatus _status = TransactionStatus.Uninitialized;

        protected TransactionBase(Document document) { _document = document; }

        protected abstract bool AllowsChanges { get; }

        private static int _started;

        /// <summary>True while a transaction or transaction group of any document is open.</summary>
        internal static bool AnyStarted => _started > 0;

        public TransactionStatus GetStatus() => _status;

        public TransactionStatus Start()
        {
            if (_status == TransactionStatus.Started)
                throw new Exceptions.InvalidOperationException("The transaction has already been started.");
            if (this is SubTransaction ? !_document.IsModifiable : _document.IsModifiable)
                throw new Exceptions.InvalidOperationException("Starting a new transaction is not permitted. It could be because another transaction already started and has not been completed yet, or the document is in a state in which it cannot start a new transaction.");
            _document.PushSnapshot();
            System.Threading.Interlocked.Increment(ref _started);
            if (AllowsChanges)
                _document._openTransactions++;
            return _status = TransactionStatus.Started;
        }

        public TransactionStatus Commit()
        {
            End();
            _document.DropSnapshot();
            _status = TransactionStatus.Committed;
            UI.ExternalEvent.RunRaised();
            return _status;
        }

        public TransactionStatus RollBack()
        {
            End();
            _document.RestoreSnapshot();
            _status = TransactionStatus.RolledBack;
            UI.ExternalEvent.RunRaised();
            return _status;
        }

        private void End()
        {
            if (_status != TransactionStatus.Started)
                throw new Exceptions.InvalidOperationException("The transaction has not been started.");
            System.Threading.Interlocked.Decrement(ref _started);
            if (AllowsChanges)
                _document._openTransactions--;
        }

        public void Dispose()
        {
            if (_status == TransactionStatus.Started)
                RollBack();
        }
    }

    public partial class Transaction : TransactionBase
    {
        private FailureHandlingOptions _failureHandlingOptions = new FailureHandlingOptions();

        public Transaction(Document document) : base(document) { }
        public Transaction(Document document, string name) : base(document) { Name = name; }
        public string Name { get; set; }
        protected override bool AllowsChanges => true;

        public FailureHandlingOptions GetFailureHandlingOptions() => _failureHandlingOptions;

        public void SetFailureHandlingOptions(FailureHandlingOptions options) => _failureHandlingOptions = options;

        /// <summary>The stand-in's model raises no warnings or errors: the preprocessor sees an empty list.</summary>
        public new TransactionStatus Commit()
        {
            if (GetStatus() == TransactionStatus.Started && _failureHandlingOptions.GetFailuresPreprocessor() is IFailuresPreprocessor preprocessor
                && preprocessor.PreprocessFailures(new FailuresAccessor()) == FailureProcessingResult.ProceedWithRollBack)
                return RollBack();
            return base.Commit();
        }
        public TransactionStatus Start(string name)
        {
            Name = name;
            return Start();
        }
    }

    public enum FailureProcessingResult { Continue = 0, ProceedWithRollBack = 1, ProceedWithCommit = 2 }

    public interface IFailuresPreprocessor
    {
        FailureProcessingResult PreprocessFailures(FailuresAccessor failuresAccessor);
    }

    public partial class FailuresAccessor
    {
        internal FailuresAccessor() { }
        public IList<FailureMessageAccessor> GetFailureMessages() => new List<FailureMessageAccessor>();
        /// <summary>
        /// The body is empty in this stub, unlike Revit, which removes that warning from the
        /// failures being processed.
        /// </summary>
        public void DeleteWarning(FailureMessageAccessor failure) { }
    }

    public partial class FailureMessageAccessor
    {
        /// <summary>
        /// This stub always reports a warning, unlike Revit, which gives the severity of the actual
        /// failure.
        /// </summary>
        public FailureSeverity GetSeverity() => FailureSeverity.Warning;
    }

    public enum FailureSeverity { None = 0, Warning = 1, Error = 2, DocumentCorruption = 3 }

    public partial class FailureHandlingOptions
    {
        private IFailuresPreprocessor _preprocessor;

        public FailureHandlingOptions SetFailuresPreprocessor(IFailuresPreprocessor preprocessor)
        {
            _preprocessor = preprocessor;
            return this;
        }

        public IFailuresPreprocessor GetFailuresPreprocessor() => _preprocessor;
    }

    public partial class SubTransaction : TransactionBase
    {
        public SubTransaction(Document document) : base(document) { }
        protected override bool AllowsChanges => true;
    }

    public partial class TransactionGroup : TransactionBase
    {
        public TransactionGroup(Document document) : base(document) { }
        public TransactionGroup(Document document, string name) : base(document) { Name = name; }
        public string Name { get; set; }
        protected override bool AllowsChanges => false;
        public TransactionStatus Assimilate() => Commit();
        public TransactionStatus Start(string name)
        {
            Name = name;
            return Start();
        }
    }

    public abstract partial class ElementFilter
    {
        internal abstract bool Passes(Element element);
    }

    public partial class ElementCategoryFilter : ElementFilter
    {
        private readonly BuiltInCategory _category;
        public ElementCategoryFilter(BuiltInCategory category) { _category = category; }
        public ElementCategoryFilter(ElementId categoryId) : this((BuiltInCategory)categoryId.Value) { }
        internal override bool Passes(Element element) => element.Category?.BuiltInCategory == _category;
    }

    public partial class ElementMulticategoryFilter : ElementFilter
    {
        private readonly ICollection<BuiltInCategory> _categories;
        public ElementMulticategoryFilter(ICollection<BuiltInCategory> categories) { _categories = categories.ToList(); }
        internal override bool Passes(Element element) => element.Category != null && _categories.Contains(element.Category.BuiltInCategory);
    }

    public partial class ElementIsElementTypeFilter : ElementFilter
    {
        private readonly bool _inverted;
        public ElementIsElementTypeFilter(bool inverted) { _inverted = inverted; }
        internal override bool Passes(Element element) => element is ElementType != _inverted;
    }

    public partial class LogicalAndFilter : ElementFilter
    {
        private readonly ElementFilter _first, _second;
        public LogicalAndFilter(ElementFilter first, ElementFilter second) { _first = first; _second = second; }
        internal override bool Passes(Element element) => _first.Passes(element) && _second.Passes(element);
    }

    public partial class LogicalOrFilter : ElementFilter
    {
        private readonly List<ElementFilter> _filters;
        public LogicalOrFilter(IList<ElementFilter> filters) { _filters = filters.ToList(); }
        internal override bool Passes(Element element) => _filters.Any(f => f.Passes(element));
    }

    public partial class FilteredElementCollector : IEnumerable<Element>
    {
        private readonly Document _document;
        private readonly List<Func<Element, bool>> _filters = new List<Func<Element, bool>>();

        public FilteredElementCollector(Document document) { _document = document; }

        public FilteredElementCollector(Document document, ElementId viewId) : this(document)
        {
            var view = document.GetElement(viewId) as View;
            _filters.Add(e => !(e is ElementType) && !(e is Family) && !(e is View) && (view == null || view.Shows(e)));
        }

        private FilteredElementCollector Add(Func<Element, bool> filter)
        {
            _filters.Add(filter);
            return this;
        }

        public FilteredElementCollector OfClass(Type type) => Add(type.IsInstanceOfType);
        public FilteredElementCollector OfCategory(BuiltInCategory category) => Add(e => e.Category?.BuiltInCategory == category);
        public FilteredElementCollector WhereElementIsNotElementType() => Add(e => !(e is ElementType));
        public FilteredElementCollector WherePasses(ElementFilter filter) => Add(filter.Passes);

        public IList<Element> ToElements() => this.ToList();
        public ICollection<ElementId> ToElementIds() => this.Select(e => e.Id).ToList();
        public int GetElementCount() => this.Count();

        public IEnumerator<Element> GetEnumerator() => _document.Elements.Where(e => _filters.All(f => f(e))).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

namespace Autodesk.Revit.Creation
{
    using Autodesk.Revit.DB;
    using Autodesk.Revit.DB.Structure;

    public partial class Document
    {
        private readonly DB.Document _document;
        internal Document(DB.Document document) { _document = document; }

        public FamilyInstance NewFamilyInstance(Curve curve, FamilySymbol symbol, Level level, StructuralType structuralType) =>
            Place(symbol, level, structuralType, new LocationCurve(curve));

        public FamilyInstance NewFamilyInstance(XYZ location, FamilySymbol symbol, StructuralType structuralType) =>
            Place(symbol, null, structuralType, new LocationPoint(location));

        private FamilyInstance Place(FamilySymbol symbol, Level level, StructuralType structuralType, Location location)
        {
            if (!symbol.IsActive)
                throw new Exceptions.ArgumentException("The symbol is not active.");
            var instance = new FamilyInstance { StructuralType = structuralType };
            instance.SetTypeId(symbol.Id);
            instance.LevelId = level?.Id ?? ElementId.InvalidElementId;
            instance.Location = location;
            instance._parameters.AddRange(symbol.Family._instanceParameters.Select(p => p.CopyTo(instance)));
            if (structuralType == StructuralType.Beam)
                instance.AddFramingParameters();
            return _document.AddElement(instance);
        }

        /// <summary>
        /// The sketch plane is ignored in this stub, unlike Revit, which places the curve on that
        /// plane.
        /// </summary>
        public ModelCurve NewModelCurve(Curve curve, SketchPlane sketchPlane)
        {
            var line = new ModelLine { Location = new LocationCurve(curve) };
            return _document.AddElement(line);
        }
    }
}

namespace Autodesk.Revit.DB
{
    public partial class SketchPlane : Element
    {
        public Plane GetPlane() => _plane;
        internal Plane _plane;

        public static SketchPlane Create(Document document, Plane plane) => document.AddElement(new SketchPlane { _plane = plane });

        internal override void ReadXml(XElement xml) =>
            _plane = Plane.CreateByNormalAndOrigin(XYZ.Parse((string)xml.Attribute("normal")), XYZ.Parse((string)xml.Attribute("origin")));

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("normal", _plane.Normal.ToText());
            xml.SetAttributeValue("origin", _plane.Origin.ToText());
        }
    }
}
