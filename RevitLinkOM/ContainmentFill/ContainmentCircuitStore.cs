/*
 * Keeps, on a Revit element, an extensible-storage entity holding a list of added circuit ids, a
 * list of excluded circuit ids and a settings string. Read tries the current schema first and
 * falls back to the older two-list schema, which leaves the settings empty. Write removes any
 * old-schema entity, then either deletes the current entity when all three values are empty or
 * writes a fresh one. Write changes the element, so Revit requires an open transaction around it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// Keeps the circuits added to or left out of a tray or conduit in that piece of containment,
    /// together with the run's own fill settings.
    /// </summary>
    internal static class ContainmentCircuitStore
    {
        /// <summary>The current schema: added and excluded circuits and the run's settings.</summary>
        private static readonly Guid SchemaGuid = new Guid("B9D46946-E411-4F43-8CF4-EB7FFDD7719B");

        /// <summary>
        /// The pair written before Containment Fill kept a run's own settings. Still read, and
        /// removed when the run is written again.
        /// </summary>
        private static readonly Guid CircuitsOnlyGuid = new Guid("B2F004FE-1B1B-4506-BD98-BC0072CC71C8");

        private const string AddedField = "Added";
        private const string ExcludedField = "Excluded";
        private const string SettingsField = "Settings";

        /// <summary>
        /// With create false this returns null when the schema is not yet registered, so reading
        /// never registers it.
        /// </summary>
        private static Schema GetSchema(bool create)
        {
            Schema schema = Schema.Lookup(SchemaGuid);
            if (schema != null || !create)
            {
                return schema;
            }

            SchemaBuilder builder = new SchemaBuilder(SchemaGuid);
            builder.SetSchemaName("EOMContainmentFill");
            builder.SetDocumentation(
                "How ElectricalOM Containment Fill sizes a cable tray or conduit: its settings, "
                + "and the circuits added to it and left out of it.");
            builder.SetReadAccessLevel(AccessLevel.Public);
            builder.SetWriteAccessLevel(AccessLevel.Public);
            // The older schema is read with these same two field names, so renaming them would
            // break reading it.
            builder.AddArrayField(AddedField, typeof(ElementId));
            builder.AddArrayField(ExcludedField, typeof(ElementId));
            builder.AddSimpleField(SettingsField, typeof(string));
            return builder.Finish();
        }

        public static void Read(Element e, out List<ElementId> added, out List<ElementId> excluded, out string settings)
        {
            added = new List<ElementId>();
            excluded = new List<ElementId>();
            // These defaults are returned unchanged when the element holds neither entity.
            settings = "";

            Entity entity = Valid(e, GetSchema(false));
            if (entity != null)
            {
                added.AddRange(entity.Get<IList<ElementId>>(AddedField));
                excluded.AddRange(entity.Get<IList<ElementId>>(ExcludedField));
                // A missing settings value comes back as "" rather than null.
                settings = entity.Get<string>(SettingsField) ?? "";
                return;
            }

            // Only the two lists are read from the older schema; settings stays "".
            entity = Valid(e, Schema.Lookup(CircuitsOnlyGuid));
            if (entity != null)
            {
                added.AddRange(entity.Get<IList<ElementId>>(AddedField));
                excluded.AddRange(entity.Get<IList<ElementId>>(ExcludedField));
            }
        }

        public static void Write(Element e, IEnumerable<ElementId> added, IEnumerable<ElementId> excluded, string settings)
        {
            List<ElementId> addedList = added.ToList();
            List<ElementId> excludedList = excluded.ToList();
            settings = settings ?? "";

            // Deleting the older entity first keeps the element from carrying both forms once it
            // is written again.
            Schema old = Schema.Lookup(CircuitsOnlyGuid);
            if (Valid(e, old) != null)
            {
                e.DeleteEntity(old);
            }

            // With nothing to keep, the current entity is deleted rather than stored empty, so a
            // later Read returns the same defaults.
            if (addedList.Count == 0 && excludedList.Count == 0 && settings.Length == 0)
            {
                Schema schema = GetSchema(false);
                if (Valid(e, schema) != null)
                {
                    e.DeleteEntity(schema);
                }
                return;
            }

            // The first write in a session registers the schema here.
            Entity entity = new Entity(GetSchema(true));
            entity.Set<IList<ElementId>>(AddedField, addedList);
            entity.Set<IList<ElementId>>(ExcludedField, excludedList);
            entity.Set(SettingsField, settings);
            e.SetEntity(entity);
        }

        private static Entity Valid(Element e, Schema schema)
        {
            if (schema == null)
            {
                return null;
            }

            Entity entity = e.GetEntity(schema);
            // GetEntity gives an invalid entity when the element has none, so IsValid turns that
            // case into null.
            return entity != null && entity.IsValid() ? entity : null;
        }
    }
}
