// Stand-in for the Revit host's API (RevitAPI.dll, namespace Autodesk.Revit.DB): transactions that commit or
// roll back the in-memory model, failure handling, element collectors and filters.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public enum TransactionStatus { Uninitialized = 0, Started = 1, RolledBack = 2, Committed = 3, Pending = 4, Error = 5, Proceed = 6 }

    public class Transaction : IDisposable
    {
        private readonly Document _doc;
        internal readonly List<Action> undo = new List<Action>();
        private TransactionStatus _status = TransactionStatus.Uninitialized;
        private FailureHandlingOptions _options = new FailureHandlingOptions();
        internal readonly List<FailureMessage> failures = new List<FailureMessage>();

        public Transaction(Document document) : this(document, "") { }
        public Transaction(Document document, string name)
        {
            _doc = document ?? throw new Autodesk.Revit.Exceptions.ArgumentNullException("document");
            Name = name;
        }
        public string Name { get; set; }
        public TransactionStatus GetStatus() => _status;
        public bool HasStarted() => _status == TransactionStatus.Started;
        public bool HasEnded() => _status == TransactionStatus.Committed || _status == TransactionStatus.RolledBack;
        public bool IsValidObject => true;

        public TransactionStatus Start()
        {
            if (_doc.activeTransaction != null)
                throw new Autodesk.Revit.Exceptions.InvalidOperationException("Another transaction is already open in this document.");
            _doc.activeTransaction = this;
            undo.Clear();
            failures.Clear();
            _status = TransactionStatus.Started;
            return _status;
        }

        public TransactionStatus Start(string name) { Name = name; return Start(); }

        public TransactionStatus Commit()
        {
            if (_status != TransactionStatus.Started)
                throw new Autodesk.Revit.Exceptions.InvalidOperationException("The transaction has not been started.");
            if (failures.Count > 0)
            {
                // Errors left after preprocessing always roll the transaction back in this stub,
                // while Revit passes them on to its own failure processing, which can involve the
                // user.
                var accessor = new FailuresAccessor(this);
                var result = FailureProcessingResult.Continue;
                var pre = _options.GetFailuresPreprocessor();
                if (pre != null) result = pre.PreprocessFailures(accessor);
                if (result == FailureProcessingResult.ProceedWithRollBack
                    || failures.Any(f => f.GetSeverity() == FailureSeverity.Error))
                {
                    return RollBack();
                }
            }
            _doc.activeTransaction = null;
            undo.Clear();
            _status = TransactionStatus.Committed;
            return _status;
        }

        public TransactionStatus RollBack()
        {
            if (_status != TransactionStatus.Started)
                throw new Autodesk.Revit.Exceptions.InvalidOperationException("The transaction has not been started.");
            for (int i = undo.Count - 1; i >= 0; i--) undo[i]();
            undo.Clear();
            _doc.activeTransaction = null;
            _status = TransactionStatus.RolledBack;
            return _status;
        }

        /// <summary>
        /// The options are ignored in this stub, while Revit applies them to the failures handled
        /// during the rollback.
        /// </summary>
        public TransactionStatus RollBack(FailureHandlingOptions options) => RollBack();
        public FailureHandlingOptions GetFailureHandlingOptions() => _options;
        /// <summary>
        /// Only the failures preprocessor of these options has any effect in this stub; Revit
        /// applies the other settings as well.
        /// </summary>
        public void SetFailureHandlingOptions(FailureHandlingOptions options) { _options = options; }

        public void Dispose()
        {
            if (_status == TransactionStatus.Started) RollBack();
        }
    }

    public class SubTransaction : IDisposable
    {
        private readonly Document _doc;
        private int _mark = -1;
        public SubTransaction(Document document) { _doc = document; }
        public TransactionStatus Start() { _doc.EnsureModifiable(); _mark = _doc.activeTransaction.undo.Count; return TransactionStatus.Started; }
        public TransactionStatus Commit() { _mark = -1; return TransactionStatus.Committed; }
        public TransactionStatus RollBack()
        {
            var u = _doc.activeTransaction.undo;
            for (int i = u.Count - 1; i >= _mark; i--) { u[i](); u.RemoveAt(i); }
            _mark = -1;
            return TransactionStatus.RolledBack;
        }
        public void Dispose() { if (_mark >= 0) RollBack(); }
    }

    /// <summary>
    /// The group is inert in this stub: it ignores the document, checks nothing, and its RollBack
    /// undoes nothing, while Revit groups the transactions committed inside it and RollBack undoes
    /// them all.
    /// </summary>
    public class TransactionGroup : IDisposable
    {
        public TransactionGroup(Document document, string name) { Name = name; }
        public string Name { get; }
        public TransactionStatus Start() => TransactionStatus.Started;
        public TransactionStatus Assimilate() => TransactionStatus.Committed;
        public TransactionStatus Commit() => TransactionStatus.Committed;
        public TransactionStatus RollBack() => TransactionStatus.RolledBack;
        public void Dispose() { }
    }

    public enum FailureSeverity { None = 0, Warning = 1, Error = 2, DocumentCorruption = 3 }
    public enum FailureProcessingResult { Continue = 0, ProceedWithRollBack = 1, ProceedWithCommit = 2, WaitForUserInput = 3 }

    public class FailureDefinitionId
    {
        public FailureDefinitionId(Guid guid) { Guid = guid; }
        public Guid Guid { get; }
        public override string ToString() => Guid.ToString();
    }

    public class FailureMessage
    {
        private readonly FailureDefinitionId _id;
        private readonly FailureSeverity _severity;
        private readonly string _text;
        /// <summary>A warning or error of the model, as Revit posts it while a transaction runs.</summary>
        public FailureMessage(FailureDefinitionId id, FailureSeverity severity, string text)
        {
            _id = id; _severity = severity; _text = text;
        }
        public FailureDefinitionId GetFailureDefinitionId() => _id;
        public FailureSeverity GetSeverity() => _severity;
        public string GetDescriptionText() => _text;
    }

    public class FailureMessageAccessor
    {
        private readonly FailureMessage _m;
        internal FailureMessageAccessor(FailureMessage m) { _m = m; }
        internal FailureMessage Message => _m;
        public FailureDefinitionId GetFailureDefinitionId() => _m.GetFailureDefinitionId();
        public FailureSeverity GetSeverity() => _m.GetSeverity();
        public string GetDescriptionText() => _m.GetDescriptionText();
    }

    public class FailuresAccessor
    {
        private readonly Transaction _t;
        internal FailuresAccessor(Transaction t) { _t = t; }
        public IList<FailureMessageAccessor> GetFailureMessages() => _t.failures.Select(f => new FailureMessageAccessor(f)).ToList();
        public IList<FailureMessageAccessor> GetFailureMessages(FailureSeverity severity) => GetFailureMessages().Where(f => f.GetSeverity() == severity).ToList();
        public void DeleteWarning(FailureMessageAccessor m)
        {
            if (m.GetSeverity() != FailureSeverity.Warning) throw new Autodesk.Revit.Exceptions.ArgumentException("Only warnings can be deleted.");
            _t.failures.Remove(m.Message);
        }
        public void DeleteAllWarnings() => _t.failures.RemoveAll(f => f.GetSeverity() == FailureSeverity.Warning);
        public FailureSeverity GetSeverity() => _t.failures.Count == 0 ? FailureSeverity.None : _t.failures.Max(f => f.GetSeverity());
        public string GetTransactionName() => _t.Name;
    }

    public interface IFailuresPreprocessor
    {
        FailureProcessingResult PreprocessFailures(FailuresAccessor failuresAccessor);
    }

    public class FailureHandlingOptions
    {
        private IFailuresPreprocessor _pre;
        public FailureHandlingOptions SetFailuresPreprocessor(IFailuresPreprocessor pre) { _pre = pre; return this; }
        public IFailuresPreprocessor GetFailuresPreprocessor() => _pre;
        /// <summary>
        /// This setting is ignored in this stub.
        /// </summary>
        public FailureHandlingOptions SetClearAfterRollback(bool v) => this;
        /// <summary>
        /// This setting is ignored in this stub.
        /// </summary>
        public FailureHandlingOptions SetForcedModalHandling(bool v) => this;
        /// <summary>
        /// This setting is ignored in this stub.
        /// </summary>
        public FailureHandlingOptions SetDelayedMiniWarnings(bool v) => this;
    }

    public partial class Document
    {
        /// <summary>Posts a warning or error to the open transaction; its failure handling decides at commit.</summary>
        public void PostFailure(FailureMessage message)
        {
            EnsureModifiable();
            activeTransaction.failures.Add(message);
        }
    }

    // ---- element filters ----

    public abstract class ElementFilter : IDisposable
    {
        public abstract bool PassesFilter(Element element);
        public bool PassesFilter(Document document, ElementId id) { var e = document.GetElement(id); return e != null && PassesFilter(e); }
        public void Dispose() { }
    }

    public abstract class ElementQuickFilter : ElementFilter { }
    public abstract class ElementSlowFilter : ElementFilter { }

    public class ElementCategoryFilter : ElementQuickFilter
    {
        private readonly ElementId _cat; private readonly bool _inverted;
        public ElementCategoryFilter(BuiltInCategory category) : this(category, false) { }
        public ElementCategoryFilter(BuiltInCategory category, bool inverted) { _cat = new ElementId(category); _inverted = inverted; }
        public ElementCategoryFilter(ElementId categoryId) : this(categoryId, false) { }
        public ElementCategoryFilter(ElementId categoryId, bool inverted) { _cat = categoryId; _inverted = inverted; }
        public override bool PassesFilter(Element e) => (e.Category != null && e.Category.Id.Equals(_cat)) != _inverted;
    }

    public class ElementMulticategoryFilter : ElementQuickFilter
    {
        private readonly HashSet<long> _cats; private readonly bool _inverted;
        public ElementMulticategoryFilter(ICollection<BuiltInCategory> categories) : this(categories, false) { }
        public ElementMulticategoryFilter(ICollection<BuiltInCategory> categories, bool inverted) { _cats = new HashSet<long>(categories.Select(c => (long)c)); _inverted = inverted; }
        public ElementMulticategoryFilter(ICollection<ElementId> categoryIds) : this(categoryIds, false) { }
        public ElementMulticategoryFilter(ICollection<ElementId> categoryIds, bool inverted) { _cats = new HashSet<long>(categoryIds.Select(c => c.Value)); _inverted = inverted; }
        public override bool PassesFilter(Element e) => (e.Category != null && _cats.Contains(e.Category.Id.Value)) != _inverted;
    }

    public class ElementClassFilter : ElementQuickFilter
    {
        private readonly Type _type; private readonly bool _inverted;
        public ElementClassFilter(Type type) : this(type, false) { }
        public ElementClassFilter(Type type, bool inverted) { _type = type; _inverted = inverted; }
        public override bool PassesFilter(Element e) => _type.IsInstanceOfType(e) != _inverted;
    }

    public class ElementIsElementTypeFilter : ElementQuickFilter
    {
        private readonly bool _inverted;
        public ElementIsElementTypeFilter() : this(false) { }
        public ElementIsElementTypeFilter(bool inverted) { _inverted = inverted; }
        public override bool PassesFilter(Element e) => (e is ElementType) != _inverted;
    }

    public class ElementIdSetFilter : ElementQuickFilter
    {
        private readonly HashSet<ElementId> _ids;
        public ElementIdSetFilter(ICollection<ElementId> ids) { _ids = new HashSet<ElementId>(ids); }
        public override bool PassesFilter(Element e) => _ids.Contains(e.Id);
    }

    public class ElementLevelFilter : ElementQuickFilter
    {
        private readonly ElementId _level; private readonly bool _inverted;
        public ElementLevelFilter(ElementId levelId) : this(levelId, false) { }
        public ElementLevelFilter(ElementId levelId, bool inverted) { _level = levelId; _inverted = inverted; }
        public override bool PassesFilter(Element e) => e.LevelId.Equals(_level) != _inverted;
    }

    public class Outline
    {
        public Outline(XYZ minimumPoint, XYZ maximumPoint) { MinimumPoint = minimumPoint; MaximumPoint = maximumPoint; }
        public XYZ MinimumPoint { get; set; }
        public XYZ MaximumPoint { get; set; }
        public bool Intersects(Outline other, double tolerance) =>
            MinimumPoint.X - tolerance <= other.MaximumPoint.X && other.MinimumPoint.X - tolerance <= MaximumPoint.X &&
            MinimumPoint.Y - tolerance <= other.MaximumPoint.Y && other.MinimumPoint.Y - tolerance <= MaximumPoint.Y &&
            MinimumPoint.Z - tolerance <= other.MaximumPoint.Z && other.MinimumPoint.Z - tolerance <= MaximumPoint.Z;
        public bool Contains(XYZ p, double tolerance) =>
            p.X >= MinimumPoint.X - tolerance && p.X <= MaximumPoint.X + tolerance &&
            p.Y >= MinimumPoint.Y - tolerance && p.Y <= MaximumPoint.Y + tolerance &&
            p.Z >= MinimumPoint.Z - tolerance && p.Z <= MaximumPoint.Z + tolerance;
    }

    public class BoundingBoxIntersectsFilter : ElementQuickFilter
    {
        private readonly Outline _outline; private readonly double _tol; private readonly bool _inverted;
        public BoundingBoxIntersectsFilter(Outline outline) : this(outline, 0.0, false) { }
        public BoundingBoxIntersectsFilter(Outline outline, double tolerance) : this(outline, tolerance, false) { }
        public BoundingBoxIntersectsFilter(Outline outline, bool inverted) : this(outline, 0.0, inverted) { }
        public BoundingBoxIntersectsFilter(Outline outline, double tolerance, bool inverted) { _outline = outline; _tol = tolerance; _inverted = inverted; }
        public override bool PassesFilter(Element e)
        {
            var bb = e.get_BoundingBox(null);
            bool hit = bb != null && _outline.Intersects(new Outline(bb.Min, bb.Max), _tol);
            return hit != _inverted;
        }
    }

    public class LogicalOrFilter : ElementLogicalFilter
    {
        public LogicalOrFilter(ElementFilter a, ElementFilter b) : base(new[] { a, b }) { }
        public LogicalOrFilter(IList<ElementFilter> filters) : base(filters) { }
        public override bool PassesFilter(Element e) => Filters.Any(f => f.PassesFilter(e));
    }

    public class LogicalAndFilter : ElementLogicalFilter
    {
        public LogicalAndFilter(ElementFilter a, ElementFilter b) : base(new[] { a, b }) { }
        public LogicalAndFilter(IList<ElementFilter> filters) : base(filters) { }
        public override bool PassesFilter(Element e) => Filters.All(f => f.PassesFilter(e));
    }

    public abstract class ElementLogicalFilter : ElementFilter
    {
        protected ElementLogicalFilter(IList<ElementFilter> filters) { Filters = filters.ToList(); }
        protected List<ElementFilter> Filters { get; }
        public IList<ElementFilter> GetFilters() => Filters;
    }

    public class ParameterValueProvider
    {
        public ParameterValueProvider(ElementId parameter) { Parameter = parameter; }
        public ElementId Parameter { get; }
    }

    public abstract class FilterStringRuleEvaluator { public abstract bool Evaluate(string a, string b, bool caseSensitive); }
    public class FilterStringEquals : FilterStringRuleEvaluator { public override bool Evaluate(string a, string b, bool cs) => string.Equals(a, b, cs ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase); }
    public class FilterStringContains : FilterStringRuleEvaluator { public override bool Evaluate(string a, string b, bool cs) => a != null && a.IndexOf(b, cs ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase) >= 0; }
    public class FilterStringBeginsWith : FilterStringRuleEvaluator { public override bool Evaluate(string a, string b, bool cs) => a != null && a.StartsWith(b, cs ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase); }

    public abstract class FilterRule { public abstract bool Passes(Element e); }

    public class FilterStringRule : FilterRule
    {
        private readonly ParameterValueProvider _p; private readonly FilterStringRuleEvaluator _ev; private readonly string _value; private readonly bool _cs;
        public FilterStringRule(ParameterValueProvider provider, FilterStringRuleEvaluator evaluator, string value) : this(provider, evaluator, value, true) { }
        public FilterStringRule(ParameterValueProvider provider, FilterStringRuleEvaluator evaluator, string value, bool caseSensitive)
        {
            _p = provider; _ev = evaluator; _value = value; _cs = caseSensitive;
        }
        public string RuleString => _value;
        public override bool Passes(Element e)
        {
            // This stub looks up only built-in parameters, by casting the id, so a rule on a
            // shared or project parameter never passes, unlike in Revit.
            var par = e.get_Parameter((BuiltInParameter)(int)_p.Parameter.Value);
            return par != null && _ev.Evaluate(par.AsString() ?? par.AsValueString(), _value, _cs);
        }
    }

    public class ElementParameterFilter : ElementSlowFilter
    {
        private readonly IList<FilterRule> _rules; private readonly bool _inverted;
        public ElementParameterFilter(FilterRule rule) : this(new List<FilterRule> { rule }, false) { }
        public ElementParameterFilter(FilterRule rule, bool inverted) : this(new List<FilterRule> { rule }, inverted) { }
        public ElementParameterFilter(IList<FilterRule> rules) : this(rules, false) { }
        public ElementParameterFilter(IList<FilterRule> rules, bool inverted) { _rules = rules; _inverted = inverted; }
        public override bool PassesFilter(Element e) => _rules.All(r => r.Passes(e)) != _inverted;
    }

    /// <summary>Collects the document's elements that pass every filter applied so far.</summary>
    public class FilteredElementCollector : IEnumerable<Element>, IDisposable
    {
        private readonly Document _doc;
        private readonly List<ElementFilter> _filters = new List<ElementFilter>();
        private readonly ICollection<ElementId> _scope;

        public FilteredElementCollector(Document document) { _doc = document; }
        /// <summary>
        /// The view is ignored in this stub, so all of the document's elements are collected, while
        /// Revit limits the result to the elements visible in that view.
        /// </summary>
        public FilteredElementCollector(Document document, ElementId viewId) { _doc = document; }
        public FilteredElementCollector(Document document, ICollection<ElementId> elementIds) { _doc = document; _scope = elementIds.ToList(); }

        private IEnumerable<Element> Items()
        {
            IEnumerable<Element> all = _scope == null ? _doc.Elements : _scope.Select(id => _doc.GetElement(id)).Where(e => e != null);
            // This stub leaves out SharedParameterElement objects, which Revit's collectors
            // return. This stub also lets a collector with no filters return every element, while
            // Revit throws when a collector with no filter applied is iterated.
            return all.Where(e => !(e is SharedParameterElement) && _filters.All(f => f.PassesFilter(e))).OrderBy(e => e.Id.Value).ToList();
        }

        public FilteredElementCollector WherePasses(ElementFilter filter) { _filters.Add(filter); return this; }
        public FilteredElementCollector OfClass(Type type) => WherePasses(new ElementClassFilter(type));
        public FilteredElementCollector OfCategory(BuiltInCategory category) => WherePasses(new ElementCategoryFilter(category));
        public FilteredElementCollector OfCategoryId(ElementId categoryId) => WherePasses(new ElementCategoryFilter(categoryId));
        public FilteredElementCollector WhereElementIsNotElementType() => WherePasses(new ElementIsElementTypeFilter(true));
        public FilteredElementCollector WhereElementIsElementType() => WherePasses(new ElementIsElementTypeFilter(false));
        public FilteredElementCollector Excluding(ICollection<ElementId> ids) { var set = new HashSet<ElementId>(ids); return WherePasses(new PredicateFilter(e => !set.Contains(e.Id))); }

        public IList<Element> ToElements() => Items().ToList();
        public ICollection<ElementId> ToElementIds() => Items().Select(e => e.Id).ToList();
        public Element FirstElement() => Items().FirstOrDefault();
        public ElementId FirstElementId() => Items().FirstOrDefault()?.Id ?? ElementId.InvalidElementId;
        public int GetElementCount() => Items().Count();
        public FilteredElementIterator GetElementIterator() => new FilteredElementIterator(Items().ToList());
        public IEnumerator<Element> GetEnumerator() => Items().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        public void Dispose() { }

        private class PredicateFilter : ElementFilter
        {
            private readonly Func<Element, bool> _f;
            public PredicateFilter(Func<Element, bool> f) { _f = f; }
            public override bool PassesFilter(Element e) => _f(e);
        }
    }

    public class FilteredElementIterator : IEnumerator<Element>
    {
        private readonly List<Element> _items; private int _i = -1;
        internal FilteredElementIterator(List<Element> items) { _items = items; }
        public Element Current => _items[_i];
        object IEnumerator.Current => Current;
        public bool MoveNext() => ++_i < _items.Count;
        public void Reset() => _i = -1;
        public void Dispose() { }
    }
}
