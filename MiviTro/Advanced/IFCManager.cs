/*
 * Opens and saves IFC files through ixvoToComponent, bridging them to a vdDocument. Open loads the
 * file into one ixvoToDocument, adds it to the model as a single entity, and resets the document's
 * render and view settings so the model shows shaded, in perspective and zoomed to its extents.
 * Save writes a lone ixvoToDocument entity as it is. Otherwise it builds a new IFC document that
 * gathers the sites of any embedded IFC documents and wraps every other non-deleted figure into
 * one product under a freshly named main site.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;
using MiviTro.Geometry;
using MiviTro.Professional.vdInteractiveHandles;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.Professional.vdAddInObjects;
using MiviTro.Render;
using ixvoTo;
using MiviTro.Professional.Structures;
using MiviTro.Professional;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Utils;
using MiviTro.Professional.MultiBreak;

namespace MiviTro.Advanced
{
    public static class IFCManager
    {
        public static bool IsIFCExtension(string fileName)
        {
            return ixvoTo.ixvoToComponent.IsIFCExtension(fileName);
        }
        public static string[] DefaultOpenDialogFilter()
        {
            // Empty entries are dropped, so a filter string such as "A|*.ifc|" yields two items,
            // not three.
            return ixvoToComponent.DefaultOpenDialogFilter.Split(new char[] { '|' }, StringSplitOptions.RemoveEmptyEntries);
        }
        public static string DefaultSaveDialogFilter(out string filterVersion)
        {
            return ixvoToComponent.DefaultSaveDialogFilter(out filterVersion);
        }
        public static bool Open(MiviTro.Professional.vdObjects.vdDocument document, string fileName)
        {
            // A name without an IFC extension returns false before any component is created,
            // leaving the document untouched.
            if (!IsIFCExtension(fileName)) return false;
            ixvoToComponent component = new ixvoToComponent();
            // The component reports its progress through the document's own meter.
            component.MeterProgress = document.MeterProgress;
            ixvoToDocument ifcDocument= component.Open(fileName, document.FileProperties.IFCImportProperties);
            // A null result means the open failed, and the document keeps its previous entities
            // and settings.
            if (ifcDocument != null)
            {
                document.EnsureDefaults();
                document.Model.Entities.AddItem(ifcDocument);
                document.RenderingQuality= vdRender.RenderingQualityMode.HighQuality;
                document.RenderMode = vdRender.Mode.RenderOn;
                document.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
                document.GlobalRenderProperties.EdgeColor = System.Drawing.Color.DimGray;
                document.LensAngle = 75;
                document.Background = System.Drawing.Color.White;
                document.Palette.Forground = System.Drawing.Color.LightGray;

                Matrix world2ECSMatrix = new Matrix();
                // The view is built by ApplyWCS2ECS from the (1,1,1) direction and assigned before
                // ZoomExtents, so the zoom fits the model in that orientation.
                world2ECSMatrix.ApplyWCS2ECS(new Vector(1,1,1));
                document.World2ViewMatrix = world2ECSMatrix;
                document.ZoomExtents();
                return true;
            }
            return false;
        }
        public static bool Save(MiviTro.Professional.vdObjects.vdDocument document, string fileName)
        {
            if (!IsIFCExtension(fileName)) return false;
            bool result = false;
            ixvoToComponent component = new ixvoToComponent();
            ixvoToExportProperties exportProperties = new ixvoToExportProperties();
            // IFC3 is the default; only an ExternalFileVersion exactly equal to "IFC4" switches
            // the export to IFC4.
            exportProperties.IFCVersion = IFCVersionEnum.IFC3;
            if (document.FileProperties.ExternalFileVersion == "IFC4") exportProperties.IFCVersion = IFCVersionEnum.IFC4;
            // A model holding just one IFC document is saved directly, with no copying.
            if (document.Model.Entities.Count == 1 && document.Model.Entities[0] is ixvoToDocument)
            {
                result = component.Save(document.Model.Entities[0] as ixvoToDocument, fileName, exportProperties);
            }
            else
            {
                // Figures gathered below go into a new document that uses millimetres as its
                // length unit.
                ixvoToDocument ifcDocument = component.New(ixvoTo.LengthUnits.Millimetre);
                ixvoToSite ifcMainSite = ifcDocument.Project.Site;
                // The Guid suffix gives the main site a different name on every save.
                ifcMainSite.Name = "Test_" + Guid.NewGuid().ToString();
                
                vdEntities entities = new vdEntities();
                foreach (vdFigure figure in document.Model.Entities)
                {
                    if (figure.Deleted) continue;
                    if (figure is ixvoToDocument)
                    {
                        // Each site of an embedded IFC document is added as a clone, and the
                        // embedded figure itself is not passed on as a plain entity.
                        foreach (ixvoToSite site in (figure as ixvoToDocument).Project.Sites)
                        {
                            ifcDocument.Project.Sites.Add(site.Clone() as ixvoToSite);
                        }
                        continue;
                    }
                    entities.AddItem(figure);
                }
                // When only IFC documents were found, the main site is marked deleted instead of
                // receiving an empty product.
                if (entities.Count == 0)
                {
                    ifcMainSite.Deleted = true;
                }
                else
                {
                    // All remaining figures are grouped into this single product.
                    ixvoToProduct product = new ixvoToProduct(document, "Test", "Test IFC Save", ixvoToProduct.IfcElementTypeName.Default, entities);
                    ifcMainSite.Products.Add(product);
                }
                result = component.Save(ifcDocument, fileName, exportProperties);
            }
            return result;
        }
    }
}
