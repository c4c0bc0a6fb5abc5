/*
 * The vdDocument part here saves and loads documents in the library's own serialized format, loads
 * and saves other formats through Reflections, keeps a table of per-xref layer overrides, and
 * decides which figures count as visible for drawing and object snaps. LoadFromMemory picks a GZIP
 * or memory deserializer and hands it to deserialize. The reader then calls DeSerialize once per
 * named field, and the START_DOC and END_DOC markers bracket that sequence by pushing and popping
 * freeze, lock-layer and undo state. Serialize writes the same field names in a fixed order
 * between those two markers and ends with the xref layer table built by SerializeAllXrefLayers.
 * SetOsnapSelectMethod stores a mode in mvisibilityMethod, and IsFigVisible reads it to choose one
 * of three checks; a viewport stack filled by PushLayoutFrozenLayers takes precedence in the
 * general check.
 */
namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using MiviTro.Actions;
    using MiviTro.Geometry;
    using MiviTro.Professional;
    using MiviTro.Professional.ActionUtilities;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.Exceptions;
    using MiviTro.Professional.Table;
    using MiviTro.Professional.Utilities;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Render;
    using MiviTro.Serialize;
    using System.IO;

    public sealed partial class vdDocument : vdBaseObject, IvdDocument, ISupportObjectSnaps, IDocumentProperties ,IDisposable
    {
        /// <summary>
        /// Returns false at once for a null stream, otherwise returns whatever deserialize reports.
        /// The stream is rewound first, so the caller's current position does not matter. External
        /// references are loaded and the after-open event raised only on success.
        /// </summary>
        public bool LoadFromMemory(System.IO.Stream stream, bool iscompressed)
        {
            if (stream == null)
                return false;
            MiviTro.Serialize.DeSerializer deSerializer = null;
            stream.Seek(0, System.IO.SeekOrigin.Begin);
            if (iscompressed)
            {
                deSerializer = new MiviTro.Serialize.GZIPDeSerializer(stream, this.Activator);
            }
            else
            {
                deSerializer = new MiviTro.Serialize.MemoryDeSerializer(stream, this.Activator);
            }

            // Raised before reading starts, so it fires even when the read later fails and no
            // matching after-open event follows.
            RaiseOnBeforeOpenDocument(this);
            var result = this.deserialize(deSerializer);
            if (result)
            {
                // deserialize keeps external reference loading disabled while it reads, so all
                // references are loaded here in one pass, after the host document's blocks exist.
                ExternalReferences.LoadAll();
                RaiseOnAfterOpenDocument(this);
            }
            // Disposal happens on both the success and the failure path, after external references
            // have been loaded.
            if (deSerializer != null)
                deSerializer.Dispose();
            return result;
        }

        public MemoryStream ToStream()
        {
            // Passes false to the ToStream overload that takes a bool.
            return this.ToStream(false);
        }

        /// <summary>
        /// Writes FileProperties and then the document between WriteBegin and WriteEnd, then
        /// flushes, and returns true only if every step completes. Any exception is reported
        /// through RaiseGenericError with its message and turned into false, so callers see a bool
        /// instead of an exception. FileProperties goes first so that deserialize has already seen
        /// it when the document record arrives.
        /// </summary>
        private bool serialize(Serializer serializer)
        {
            bool result = false;
            try
            {
                //Definitions data...
                if (this.FileProperties.UseGuidHandleTable)
                {
                    // With a GUID handle table the document's HandleTableGuid goes to the
                    // serializer; otherwise the serializer's value is set to null.
                    serializer.HandleTableGuid = this.Document.HandleTableGuid;
                }
                else
                    serializer.HandleTableGuid = null;
                // These format options are copied from FileProperties onto the serializer before
                // WriteBegin and before any object is written.
                serializer.ContainsLargeRangeCharacters = this.FileProperties.ContainsLargeRangeCharacters;
                serializer.DoublePrecision = this.FileProperties.DoublePrecision;
                serializer.vdExportFlags = this.FileProperties.vdExportFlags;


                serializer.WriteBegin(this.Activator);
                serializer.Serialize(this.FileProperties, null);
                serializer.Serialize(this, null);
                //Save all definitions the document contains..
                //e.g. MLines..blocks.
                serializer.WriteEnd();
                serializer.Flush();
                result = true;
            }
            catch (Exception ex)
            {
                RaiseGenericError("vdDocument.serialize", ex.Message);
                result = false;
            }
            return result;
        }

        /// <summary>
        /// Reads every record and returns true only when the list that Read returns contains this
        /// very instance. Fields reach this object through DeSerialize callbacks during Read, and
        /// FirstObjectRecord is set to this. The identity check below therefore depends on the
        /// reader returning this same instance.
        /// </summary>
        private bool deserialize(DeSerializer deSerializer)
        {
            vdFileProperties _fileProperties = null;
            string Error = "";
            deSerializer.FirstObjectRecord = this;

            //Deserialize all definitions data...

            bool ret = false;
            object[] list = null;

            // The caller's DisableExternalReferencesLoad is saved and forced to true for the read,
            // then restored afterwards whether or not Read threw.
            bool _DisableExternalReferencesLoad = DisableExternalReferencesLoad;
            DisableExternalReferencesLoad = true;
            // This static points at this document only while Read runs and is cleared right after
            // the try block, including after an exception.
            vdDocument.glob_ActiveDeserializedDocument = this;
            try
            {
                if (this.FileProperties.UseGuidHandleTable)
                {
                    deSerializer.HandleTableGuid = HandleTableGuid;
                }
                else
                    deSerializer.HandleTableGuid = null;
                // Recovery is on exactly when Openflags contains RecoverIncompleteSavedFiles; the
                // same flag decides below whether a truncated read is kept.
                deSerializer.RecoverMode = (this.Openflags & OpenFlagsEnum.RecoverIncompleteSavedFiles) != 0;

                // An exception from Read is caught and only its message is kept in Error; success
                // is then judged by END_DOC, not by whether an exception occurred.
                list = deSerializer.Read();
            }
            catch (Exception ex)
            {
                Error = ex.Message;
            }
            vdDocument.glob_ActiveDeserializedDocument = null;
            DisableExternalReferencesLoad = _DisableExternalReferencesLoad;

            // END_DOC is set only by the END_DOC branch of DeSerialize. If that record was never
            // reached, the branch is invoked by hand so the state pushed at START_DOC is popped
            // and defaults are ensured. The error is then raised with IncompleteOpenStatus
            // appended, and without recovery the document is reset through New() and false is
            // returned. With recovery, whatever was read is kept and the list is still examined.
            if (!deSerializer.END_DOC)
            {
                Error += deSerializer.IncompleteOpenStatus;
                this.DeSerialize(deSerializer, "END_DOC", "0");
                this.RaiseGenericError("vdDocument.Deserialize", Error);
                if ((this.Openflags & OpenFlagsEnum.RecoverIncompleteSavedFiles) != OpenFlagsEnum.RecoverIncompleteSavedFiles)
                {
                    this.New();
                    return false;
                }
            }

            // A vdFileProperties record is remembered and copied into FileProperties only when
            // this document's record follows it, so file properties that appear after the document
            // record are ignored. For example, [props, this] returns true with props copied,
            // [this] returns true with FileProperties untouched, and a list without this returns
            // false.
            if (list != null)
            {
                foreach (object obj in list)
                {
                    if (obj is vdFileProperties)
                    {
                        _fileProperties = obj as vdFileProperties;
                    }
                    else if (obj is vdDocument)
                    {
                        // Any other vdDocument in the list is skipped and does not set ret.
                        if (obj == this)
                        {
                            if (_fileProperties != null)
                            {
                                this.FileProperties.CopyFrom(_fileProperties);
                            }
                            ret = true;
                        }
                    }
                }
            }

            return ret;
        }

        /// <summary>
        /// Reads and writes GlobalRenderProperties.ShowHatches directly; Serialize writes the same
        /// value under the ShowHatches field.
        /// </summary>
        [NeedRedraw]
        [Browsable(false)]
        [ScriptSerialize(true)]
        public bool ShowHatches
        {
            get { return GlobalRenderProperties.ShowHatches; }
            set { GlobalRenderProperties.ShowHatches = value; }
        }

        /// <summary>
        /// Copies display and unit settings from _from: GlobalRenderProperties and Palette through
        /// CopyFrom, the scalar settings by assignment, and the active layout's BkColorEx. _from
        /// and both ActiveLayOut values are dereferenced without null checks.
        /// </summary>
        private void MatchProperties(vdDocument _from)
        {
            GlobalRenderProperties.CopyFrom(_from.GlobalRenderProperties);
            this.PLineDrawFlag = _from.PLineDrawFlag;
            this.SmoothAngle = _from.SmoothAngle;
            this.lunits = _from.lunits;
            this.aunits = _from.aunits;
            this.MirrorText = _from.MirrorText;
            this.BlockStdLayerOper = _from.BlockStdLayerOper;
            this.PointStyleMode = _from.PointStyleMode;
            this.PointStyleSize = _from.PointStyleSize;
            this.LineTypeScale = _from.LineTypeScale;
            this.LineWeight = _from.LineWeight;
            this.LineWeightDisplay = _from.LineWeightDisplay;
            this.Palette.CopyFrom(_from.Palette);
            this.ActiveLayOut.BkColorEx = _from.ActiveLayOut.BkColorEx;
        }

        /// <summary>
        /// Writes the document as named fields between START_DOC and END_DOC, and DeSerialize
        /// matches on these exact names. A field written here without a branch there makes
        /// DeSerialize return false for it. Order matters on reading: ActiveLayOutName is resolved
        /// through LayOuts, so it must follow LayOuts, and the active style and layer fields follow
        /// the tables they refer to.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            // The duplicate-handle handler is attached only while this document is written and is
            // removed after END_DOC.
            serializer.OnModifyHandle += new ModifyHandleEventHandler(this.serializer_OnDublicateHandle);

            // PrimaryCount is read once; it sizes the save meter and is also written, so loading
            // can size its own meter in the PrimaryCount branch.
            int _primarycount = this.PrimaryCount;
            this.MeterProgress.start("Saving Drawing", _primarycount);
            // START_DOC is written before base.Serialize. On reading, the document is therefore
            // cleared and its freeze state pushed before any base field is applied.
            serializer.Serialize("0", "START_DOC");
            base.Serialize(serializer);
            serializer.Serialize(_primarycount, "PrimaryCount");
            // On reading, this field registers the proxy types with a vdproActivator through
            // AddTypeToActivator, and it is written ahead of every table and layout.
            serializer.Serialize(this.mProxyClasses, "mProxyClasses");

            serializer.Serialize(GlobalRenderProperties.ShowHatches, "ShowHatches");
            serializer.Serialize(GlobalRenderProperties.ShowQuickText, "ShowQuickText");
            serializer.Serialize(GlobalRenderProperties.AttributesMode, "AttributesMode");
            serializer.Serialize(this.mPLineDrawFlag, "PLineDrawFlag");
            serializer.Serialize(this.SmoothAngle, "SmoothAngle");
            serializer.Serialize(this.mInsUnits, "InsUnits");
            serializer.Serialize(this.mLunits, "mLunits");
            serializer.Serialize(this.mAunits, "mAunits");
            serializer.Serialize(this.mMirrorText, "mMirrorText");
            serializer.Serialize(this.mBasePoint, "mBasePoint");
            serializer.Serialize(this.mBlockStdLayerOper, "BlockStdLayerOper");
            serializer.Serialize(this.mLineTypes, "LineTypes");
            serializer.Serialize(this.mImages, "Images");
            serializer.Serialize(this.mPalette, "Palette");
            serializer.Serialize(this.mLayers, "Layers");
            serializer.Serialize(this.mMultiLineStyles, "MultiLineStyles");
            serializer.Serialize(this.mUserTables, "UserTables");
            serializer.Serialize(this.mTextStyles, "TextStyles");
            serializer.Serialize(this.mDimStyles, "DimStyles");
            serializer.Serialize(this.mBlocks, "Blocks");
            serializer.Serialize(this.mHatchPatterns, "HatchPatterns");
            serializer.Serialize(this.mLights, "Lights");
            serializer.Serialize(this.mActiveLineType, "ActiveLineType");
            serializer.Serialize(this.mEnableActiveLayerFrozen, "EnableActiveLayerFrozen");
            serializer.Serialize(this.mActiveLayer, "ActiveLayer");
            serializer.Serialize(this.mActiveMLineStyle, "ActiveMLineStyle");
            serializer.Serialize(this.mActiveDimStyle, "ActiveDimStyle");
            serializer.Serialize(this.mActiveTextStyle, "ActiveTextStyle");
            serializer.Serialize(this.mActivePenColor, "ActivePenColor");
            serializer.Serialize(this.mActiveLineWeight, "ActiveLineWeight");
            serializer.Serialize(this.mActivePenWidth, "ActivePenWidth");
            serializer.Serialize(this.mActivehickness, "Activehickness");
            serializer.Serialize(this.mActiveHatchProperties, "ActiveHatchProperties");
            serializer.Serialize(this.mPointStyleMode, "PointStyleMode");
            serializer.Serialize(this.mPointStyleSize, "PointStyleSize");
            serializer.Serialize(this.mLineTypeScale, "LineTypeScale");
            serializer.Serialize(this.mActiveTextHorJustify, "ActiveTextHorJustify");
            serializer.Serialize(this.mActiveTextVerJustify, "ActiveTextVerJustify");
            serializer.Serialize(this.mLineWeight, "LineWeight");
            serializer.Serialize(this.LineWeightDisplay, "LineWeightDisplay");
            serializer.Serialize(this.RenderingQuality, "RenderingQualityMode");
            serializer.Serialize(this.mFilletRadius, "FilletRadiusValue");
            // When Model is read, its EdgeColor and ShowHidenEdges are copied into
            // GlobalRenderProperties. The EdgeColor and ShowHidenEdges fields written further down
            // then override those values.
            serializer.Serialize(this.mModel, "Model");
            serializer.Serialize(this.mLayOuts, "LayOuts");
            // Written only when a layout is active; on reading, the name is looked up with
            // LayOuts.FindName.
            if (this.mActiveLayOut != null)
            {
                serializer.Serialize(this.mActiveLayOut.Name, "ActiveLayOutName");
            }

            // An empty edge color is not written, so on reading the value taken from the Model
            // layout stays. Otherwise the color is stored as an ARGB int, for example opaque red
            // as -65536, and turned back with Color.FromArgb.
            if (vdRender.IsColorEmpty(GlobalRenderProperties.EdgeColor) == false)
            {
                serializer.Serialize(GlobalRenderProperties.EdgeColor.ToArgb(), "EdgeColor");
            }
            serializer.Serialize(GlobalRenderProperties.ShowHidenEdges, "ShowHidenEdges");
            serializer.Serialize(GlobalRenderProperties.CurveResolution, "CurveResolution");
            serializer.Serialize(GlobalRenderProperties.SectionClipCoverFacesEquality, "SectionClipCoverFacesEquality");
            serializer.Serialize(GlobalRenderProperties.SectionClipCoverFaces, "SectionClipCoverFaces");
            serializer.Serialize(GlobalRenderProperties.SectionClipCoverFacesColor, "SectionClipCoverFacesColor");

            serializer.Serialize(this.mGroups, "Groups");
            serializer.Serialize(this.mNamedUCSs, "NamedUCSs");
            serializer.Serialize(this.mViews, "vdViews");
            serializer.Serialize(this.mActiveView, "ActiveView");
            serializer.Serialize(this.mShareLists, "ShareLists");
            // The xref layer table is rebuilt and written just before the end marker, and only if
            // it has entries.
            this.SerializeAllXrefLayers(serializer);
            // Reading this marker pops the state pushed at START_DOC and sets END_DOC, which
            // deserialize checks to decide whether the read finished.
            serializer.Serialize("0", "END_DOC");
            this.MeterProgress.stop();

            serializer.OnModifyHandle -= new ModifyHandleEventHandler(this.serializer_OnDublicateHandle);
        }

        /// <summary>
        /// Called by the deserializer once per field. The base class is tried first, and a true
        /// result from it ends handling. Returns true for every name handled here and false for
        /// unknown names. Each branch casts value to the expected type, so a value of another type
        /// throws InvalidCastException.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // START_DOC clears the document and pushes four states: frozen actions, frozen modify
            // events, the EnableAll lock-layer method, and disabled undo. END_DOC pops the same
            // four only when START_DOC was seen, which keeps pushes and pops paired even when
            // END_DOC is invoked by hand after an incomplete read.
            if (fieldname == "START_DOC")
            {
                deserializer.START_DOC = true;
                ClearAll();
                this.PushFreezeActionsTrue();
                this.FreezeModifyEvents.Push(true);
                this.LockLayerMethodStack.Push(LockLayerMethodEnum.EnableAll);
                UndoHistory.PushEnable(false);
                deserializer.OnAddObjectHandleToTable += new DeSerializer.AddObjectHandleToTableEventHandler(this.deSerializer_OnAddObjectHandleToTable);
                //Call back for activator if signal from deserializer...
                vdproActivator __proActivator = deserializer.actiVator as vdproActivator;
                // When the activator is a vdproActivator, it is linked to this document for the
                // rest of the read.
                if (__proActivator != null)
                {
                    //Link document to activator this will enable to handle events for new objects created.
                    __proActivator.mDocument = this;
                }
                return true;
            }
            else if (fieldname == "END_DOC")
            {
                // The meter is stopped in every case, and EnsureDefaults runs even when START_DOC
                // was never seen.
                this.MeterProgress.stop();
                if (deserializer.START_DOC)
                {
                    deserializer.OnAddObjectHandleToTable -= new DeSerializer.AddObjectHandleToTableEventHandler(this.deSerializer_OnAddObjectHandleToTable);
                    UndoHistory.PopEnable();
                    this.LockLayerMethodStack.Pop();
                    this.FreezeModifyEvents.Pop();
                    this.PopFreezeActions();
                }
                this.EnsureDefaults();
                deserializer.END_DOC = true;
                return true;
            }
            else if (fieldname == "PrimaryCount")
            {
                // The count written by Serialize becomes the length of the opening progress meter.
                this.MeterProgress.start("Opening Drawing", (int)value);
            }
            else if (fieldname == "mProxyClasses")
            {
                //Type Assign for type is a proxy class to actiVator get it when deserilizeing is triggered to initialize types.
                vdproActivator __proActivator = deserializer.actiVator as vdproActivator;
                // With any activator other than vdproActivator, the loaded proxy classes are
                // dropped and the field still counts as handled.
                if (__proActivator != null)
                {
                    if (mProxyClasses != null) mProxyClasses.Disconect();
                    this.mProxyClasses = (vdProxyClasses)value;
                    this.mProxyClasses.AddTypeToActivator(__proActivator);
                }
            }
            else if (fieldname == "ShowHatches")
            {
                GlobalRenderProperties.ShowHatches = (bool)value;
            }
            else if (fieldname == "ShowQuickText")
            {
                GlobalRenderProperties.ShowQuickText = (bool)value;
            }
            else if (fieldname == "AttributesMode")
            {
                GlobalRenderProperties.AttributesMode = (vdRenderGlobalProperties.AttributesModeEnum)value;
            }
            else if (fieldname == "PLineDrawFlag")
            {
                this.mPLineDrawFlag = (vdPolyline.PLineDrawFlags)value;
            }
            else if (fieldname == "SmoothAngle")
            {
                this.SmoothAngle = (double)value;
            }
            else if (fieldname == "InsUnits")
            {
                this.mInsUnits = (InsUnitsEnum)value;
            }
            else if (fieldname == "mLunits")
            {
                this.mLunits = (LUnits)value;
            }
            else if (fieldname == "mAunits")
            {
                this.mAunits = (AUnits)value;
            }
            else if (fieldname == "mMirrorText")
            {
                this.mMirrorText = (bool)value;
            }
            else if (fieldname == "mBasePoint")
            {
                this.mBasePoint = (gPoint)value;
            }
            else if (fieldname == "BlockColorOper") //For compatibility matters.
            {
                this.BlockColorOper = (BlockColorOperEnum)value;
            }
            else if (fieldname == "BlockStdLayerOper")
            {
                this.BlockStdLayerOper = (BlockStdLayerOperFlag)value;
            }
            else if (fieldname == "LineTypes")
            {
                // Each replaced collection has Disconect called on its previous instance before
                // the loaded one is assigned. NamedUCSs, vdViews and XrefLayers are assigned
                // without that step.
                if (mLineTypes != null) mLineTypes.Disconect();
                this.mLineTypes = (vdLineTypes)value;
            }
            else if (fieldname == "Images")
            {
                if (mImages != null) mImages.Disconect();
                this.mImages = (vdImages)value;
            }
            else if (fieldname == "Palette")
            {
                if (mPalette != null) mPalette.Disconect();
                this.mPalette = (vdPalette)value;
            }
            else if (fieldname == "Layers")
            {
                if (mLayers != null) mLayers.Disconect();
                this.mLayers = (vdLayers)value;
            }
            else if (fieldname == "MultiLineStyles")
            {
                if (this.mMultiLineStyles != null) mMultiLineStyles.Disconect();
                this.mMultiLineStyles = (vdMultilineStyles)value;
            }
            else if (fieldname == "UserTables")
            {
                if (this.mUserTables != null) mUserTables.Disconect();
                this.mUserTables = (vdTables)value;
            }
            else if (fieldname == "TextStyles")
            {
                if (this.mTextStyles != null) mTextStyles.Disconect();
                this.mTextStyles = (vdTextstyles)value;
            }
            else if (fieldname == "DimStyles")
            {
                if (this.mDimStyles != null) mDimStyles.Disconect();
                this.mDimStyles = (vdDimstyles)value;
            }
            else if (fieldname == "Blocks")
            {
                if (this.mBlocks != null) mBlocks.Disconect();
                this.mBlocks = (vdBlocks)value;
            }
            else if (fieldname == "Groups")
            {
                if (mGroups != null) mGroups.Disconect();
                this.mGroups = (vdGroups)value;
            }
            else if (fieldname == "NamedUCSs")
            {
                this.mNamedUCSs = (vdNamedUCSs)value;
            }
            else if (fieldname == "vdViews")
            {
                this.mViews = (vdViews)value;
            }
            else if (fieldname == "HatchPatterns")
            {
                if (this.mHatchPatterns != null) mHatchPatterns.Disconect();
                this.mHatchPatterns = (vdHatchPatterns)value;
            }
            else if (fieldname == "LayOuts")
            {
                if (this.mLayOuts != null) mLayOuts.Disconect();
                this.mLayOuts = (vdLayouts)value;
            }
            else if (fieldname == "Lights")
            {
                if (mLights != null) mLights.Disconect();
                this.mLights = (vdLights)value;
            }
            else if (fieldname == "ActiveLineType")
            {
                this.mActiveLineType = (vdLineType)value;
            }
            else if (fieldname == "EnableActiveLayerFrozen")
            {
                this.mEnableActiveLayerFrozen = (bool)value;
            }
            else if (fieldname == "ActiveLayer")
            {
                this.mActiveLayer = (vdLayer)value;
            }
            else if (fieldname == "ActiveMLineStyle")
            {
                this.mActiveMLineStyle = (vdMultilineStyle)value;
            }
            else if (fieldname == "ActiveDimStyle")
            {
                this.mActiveDimStyle = (vdDimstyle)value;
            }
            else if (fieldname == "ActiveTextStyle")
            {
                this.mActiveTextStyle = (vdTextstyle)value;
            }
            else if (fieldname == "ActivePenColor")
            {
                this.mActivePenColor = (vdColor)value;
            }
            else if (fieldname == "ActiveLineWeight")
            {
                this.mActiveLineWeight = (VdConstLineWeight)value;
            }
            else if (fieldname == "ActivePenWidth")
            {
                this.mActivePenWidth = (double)value;
            }
            else if (fieldname == "Activehickness")
            {
                this.mActivehickness = (double)value;
            }
            else if (fieldname == "ActiveHatchProperties")
            {
                this.mActiveHatchProperties = (vdHatchProperties)value;
            }
            else if (fieldname == "PointStyleMode")
            {
                this.mPointStyleMode = (int)value;
            }
            else if (fieldname == "PointStyleSize")
            {
                this.mPointStyleSize = (double)value;
            }
            else if (fieldname == "LineTypeScale")
            {
                this.mLineTypeScale = (double)value;
            }
            else if (fieldname == "ActiveTextHorJustify")
            {
                this.mActiveTextHorJustify = (VdConstHorJust)value;
            }
            else if (fieldname == "ActiveTextVerJustify")
            {
                this.mActiveTextVerJustify = (VdConstVerJust)value;
            }
            else if (fieldname == "LineWeight")
            {
                this.mLineWeight = (VdConstLineWeight)value;
            }
            else if (fieldname == "LineWeightDisplay")
            {
                LineWeightDisplay = (bool)value;
            }
            else if (fieldname == "RenderingQualityMode")
            {
                this.RenderingQuality = (vdRender.RenderingQualityMode)value;
            }
            else if (fieldname == "FilletRadiusValue")
            {
                this.mFilletRadius = (double)value;
            }
            else if (fieldname == "Model")
            {
                // After the old model layout is disconnected, the loaded one supplies EdgeColor
                // and ShowHidenEdges to GlobalRenderProperties until the later fields override
                // them.
                if (this.mModel != null) mModel.Disconect();
                this.mModel = (vdLayout)value;
                GlobalRenderProperties.EdgeColor = this.mModel.EdgeColor;
                GlobalRenderProperties.ShowHidenEdges = this.mModel.ShowHidenEdges;
            }
            else if (fieldname == "ActiveLayOutName")
            {
                // Depends on LayOuts having been read already, which the write order guarantees.
                this.mActiveLayOut = this.LayOuts.FindName((string)value);
            }
            else if (fieldname == "EdgeColor")
            {
                GlobalRenderProperties.EdgeColor = System.Drawing.Color.FromArgb((int)value);
            }
            else if (fieldname == "ShowHidenEdges")
            {
                GlobalRenderProperties.ShowHidenEdges = (bool)value;
            }
            else if (fieldname == "CurveResolution")
            {
                GlobalRenderProperties.CurveResolution = (int)value;
            }
            else if (fieldname == "SectionClipCoverFacesEquality")
            {
                GlobalRenderProperties.SectionClipCoverFacesEquality = (double)value;
            }
            else if (fieldname == "SectionClipCoverFaces")
            {
                GlobalRenderProperties.SectionClipCoverFaces = (bool)value;
            }
            else if (fieldname == "SectionClipCoverFacesColor")
            {
                GlobalRenderProperties.SectionClipCoverFacesColor = (Color)value;
            }

            else if (fieldname == "XrefLayers")//compatibility
            {
                DeserializeXrefLayers(deserializer, fieldname, value);
            }
            else if (fieldname == "ActiveView")
            {
                mActiveView = (vdView)value;
            }
            else if (fieldname == "ShareLists")
            {
                this.mShareLists = (ShareListsEnum)value;
            }
            else
            {
                // An unknown field name returns false so the caller can tell that it was not
                // consumed.
                return false;
            }
            return true;
        }
        /// <summary>
        /// Splits "block|layer" into its two parts. Returns false with both outputs set to empty
        /// when there is no '|' or more than one. "Site|Walls" gives "Site" and "Walls", "|Walls"
        /// gives "" and "Walls" with true, and "A|B|C" gives false. A null name throws.
        /// </summary>
        private bool SplitXrefLayerName(string xreflayername,out string XrefBlockname,out string layername)
        {
            XrefBlockname = "";layername="";
            if (xreflayername.IndexOf("|") == -1)
                return false;
            string[] ss = xreflayername.Split(new char[] { '|' });
            if (ss.Length != 2)
                return false;
            XrefBlockname=ss[0];
            layername = ss[1];
            return true;
        }
        /// <summary>
        /// Stores overrides for one xref layer, keyed by the full "block|layer" name, in
        /// mXrefLayers; names that do not split are ignored. An existing entry is updated,
        /// otherwise a new vdLayer is created and given the document through SetUnRegisterDocument.
        /// The frozen, on, lock and line weight values are always applied, linetype and pencolor
        /// only when non-null. AddItem is called for both new and found entries.
        /// </summary>
        public void SetXrefLayerProperties(string XrefBlockAndlayerName, bool isfrozen, bool isOn, bool islock, vdLineType linetype, vdColor pencolor,VdConstLineWeight lineweight)
        {
            string XrefBlockName, layername;
            if (!SplitXrefLayerName(XrefBlockAndlayerName, out XrefBlockName, out layername))
                return;

            var doc = this;

            var fig = doc.mXrefLayers.FindName(XrefBlockAndlayerName);
            if (fig == null)
            {
                fig = new vdLayer();
                fig.SetUnRegisterDocument(doc);
            }
            fig.Name = XrefBlockAndlayerName;
            fig.Frozen = isfrozen;
            fig.On = isOn;
            fig.Lock = islock;
            if (linetype != null)
                fig.LineType = linetype;
            if (pencolor != null)
                fig.PenColor.CopyFrom(pencolor);
            fig.LineWeight = lineweight;
            doc.mXrefLayers.AddItem(fig);
        }

        /// <summary>
        /// Pushes each stored override onto the matching layer of a loaded external document, found
        /// by block name without extension. Entries whose name does not split, whose xref is not
        /// loaded, or whose layer is missing are skipped. EnableActiveLayerFrozen is set true on
        /// that xref document before its layer's flags are written.
        /// </summary>
        internal void UpdateAllDocumentLayersProperties()
        {
            foreach (vdLayer fig in mXrefLayers)
            {
                string XrefBlockName, layername;
                if (!SplitXrefLayerName(fig.Name, out XrefBlockName, out layername))
                    continue;

                var xrefdoc = ExternalReferences.FindNameWithoutExtension(XrefBlockName);
                if (xrefdoc != null)
                {
                    var lay = xrefdoc.Layers.FindName(layername);
                    if (lay != null)
                    {
                        xrefdoc.EnableActiveLayerFrozen = true;
                        lay.PenColor = fig.PenColor;
                        lay.LineWeight = fig.LineWeight;
                        lay.LineType = fig.LineType;
                        lay.Frozen = fig.Frozen;
                        lay.Lock = fig.Lock;
                        lay.On = fig.On;
                    }
                }
            }
        }
        /// <summary>
        /// Returns the vdLayer held in the table entry's XProperties under "Layer". Returns null
        /// when the entry is missing, has no XPropertiesRef, lacks that property, or holds a value
        /// that is not a vdLayer.
        /// </summary>
        internal vdLayer FindXrefLayer(string XrefBlockAndlayerName)
        {
            var fig = mXrefLayers.FindName(XrefBlockAndlayerName);
            if (fig == null || fig.XPropertiesRef==null)
                return null;
            var prop = fig.XProperties.FindName("Layer");
            if (prop == null)
                return null;
            return prop.PropValue as vdLayer;
        }

        
        /// <summary>
        /// For every xref block of doc whose ExternalReference is loaded, records each of that
        /// document's layers as "block|layer" into TopMostDocumet's table, not into doc. A block
        /// "Site" with layers "0" and "Walls" adds "Site|0" and "Site|Walls".
        /// </summary>
        private void FillAllXrefLayers(vdDocument doc)
        {
            foreach (vdBlock block in doc.Blocks)
            {
                if (block.IsXref&& block.ExternalReference!=null)
                {
                    foreach (vdLayer lay in block.ExternalReference.Layers)
                    {
                        this.Document.TopMostDocumet.SetXrefLayerProperties(block.Name+"|"+lay.Name
                            , lay.Frozen, lay.On,
                            lay.Lock, lay.LineType,
                            lay.PenColor, lay.LineWeight);
                    }
                }
            }
        }
        /// <summary>
        /// Starts mXrefLayers as a new empty table on every save, which replaces any table loaded
        /// from a file. It is then filled from this.Document and from every document in
        /// ExternalReferences, and written under XrefLayers only if the count is above zero.
        /// </summary>
        internal void SerializeAllXrefLayers(Serializer serializer)
        {
            this.mXrefLayers = new vdLayers();
            FillAllXrefLayers(this.Document );
            foreach (vdDocument d in this.ExternalReferences)
            {
                FillAllXrefLayers(d);
            }
            if (this.mXrefLayers.Count > 0)
            {
                serializer.Serialize(this.mXrefLayers, "XrefLayers");
            }
        }

        /// <summary>
        /// Only the XrefLayers name changes anything; the previous table is replaced without
        /// Disconect.
        /// </summary>
        internal void DeserializeXrefLayers(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "XrefLayers")
            {
                this.mXrefLayers = (vdLayers)value;
            }
        }

        /// <summary>
        /// Chooses the mode that IsFigVisible uses. The mode is General when render is null, when
        /// its owner is not a vdLayout, when that layout has an active viewport, or when the active
        /// view belongs to that layout and has frozen layers. Otherwise the EnableGetObjectSnap bit
        /// of mLockLayerMethodCheck selects OsnapNotIgnoreLockLayer, and its absence selects
        /// OsnapIgnoreLockLayer.
        /// </summary>
        internal void SetOsnapSelectMethod(vdRender render)
        {
            if (render == null)
            {
                mvisibilityMethod = VisibiltyMethodFlag.General;
                return;
            }

            vdLayout layout = render.OwnerObject as vdLayout;
            if (layout == null || layout.ActiveViewPort != null || (ActiveView != null && ActiveView.ViewLayout == layout && ActiveView.FrozenLayerList.Count > 0))
            {
                mvisibilityMethod = VisibiltyMethodFlag.General;
                return;
            }

            if ((this.mLockLayerMethodCheck & LockLayerMethodEnum.EnableGetObjectSnap) != 0)
            {
                mvisibilityMethod = VisibiltyMethodFlag.OsnapNotIgnoreLockLayer;
                return;
            }
            mvisibilityMethod = VisibiltyMethodFlag.OsnapIgnoreLockLayer;
        }

        /// <summary>
        /// Any value other than the two named modes falls through to the check that rejects locked
        /// layers.
        /// </summary>
        internal bool IsFigVisible(vdFigure fig)
        {
            if (this.mvisibilityMethod == VisibiltyMethodFlag.General)
            {
                return IsFigVisibleGeneral(fig);
            }
            else if (this.mvisibilityMethod == VisibiltyMethodFlag.OsnapNotIgnoreLockLayer)
                return IsFigVisibleForOsnapNotIgnoreLockLayer(fig);
            return IsFigVisibleForOsnapIgnoreLockLayer(fig);
        }

        /// <summary>
        /// Applies its checks in order: CheckFigureVisibility, then non-plot layers are rejected
        /// when CheckLayerPlot is 1, then locked layers are rejected when mLockLayerMethodCheck is
        /// exactly 0. Last, a tooltip or URL is required when mLockLayerMethodCheck is exactly
        /// EnableShowObjectToolTip. Both tests are equality tests, so EnableShowObjectToolTip
        /// combined with another flag skips the tooltip test and also keeps locked layers visible.
        /// </summary>
        internal bool IsFigVisibleGeneral(vdFigure fig)
        {
            if (CheckFigureVisibility(fig) == false)
                return false;

            if (this.CheckLayerPlot == 1)
            {
                if (!fig.Layer.Plot)
                    return false;
            }

            if (this.mLockLayerMethodCheck == 0)
            {
                if (fig.Layer.Lock == true)
                    return false;
            }
            if (this.mLockLayerMethodCheck == LockLayerMethodEnum.EnableShowObjectToolTip)
            {
                if (HasToolTipOrUrl(fig, false) == false)
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Used in OsnapIgnoreLockLayer mode; it rejects figures on locked layers as well as frozen
        /// or not-Visible ones.
        /// </summary>
        internal bool IsFigVisibleForOsnapIgnoreLockLayer(vdFigure fig)
        {
            if (fig.Layer.Lock == true)
                return false;
            if (fig.Layer.Frozen == true || fig.visibility != vdFigure.VisibilityEnum.Visible)
                return false;
            return true;
        }

        /// <summary>
        /// Used in OsnapNotIgnoreLockLayer mode; it keeps figures on locked layers and rejects only
        /// frozen layers and figures that are not Visible.
        /// </summary>
        internal bool IsFigVisibleForOsnapNotIgnoreLockLayer(vdFigure fig)
        {
            if (fig.Layer.Frozen == true || fig.visibility != vdFigure.VisibilityEnum.Visible)
                return false;
            return true;
        }

        /// <summary>
        /// The top viewport on the stack decides first. Next comes the active view, but only when
        /// it belongs to the active layout. Otherwise a figure is hidden when its layer is frozen
        /// or its visibility is not Visible.
        /// </summary>
        internal bool CheckFigureVisibility(vdFigure fig)
        {
            if (this.CheckFigureVisibilityEx != null)
                return this.CheckFigureVisibilityEx.CheckFigureVisibility(fig);
            if (this.ActiveView != null && this.ActiveView.ViewLayout == this.ActiveLayOut)
                return this.ActiveView.CheckFigureVisibility(fig);
            else if (fig.Layer.Frozen || fig.visibility != vdFigure.VisibilityEnum.Visible)
                return false;
            return true;
        }

        /// <summary>
        /// Returns the most recently pushed viewport, or null when the stack is empty.
        /// </summary>
        internal vdViewport CheckFigureVisibilityEx
        {
            get
            {
                if (this.mCheckFigureVisibilityExStack.Count == 0)
                    return null;
                return this.mCheckFigureVisibilityExStack.Peek();
            }
        }


        [Browsable(false)]
        public IvdDocumentComInterops ComInterops
        {
            // Each read builds a new wrapper, so two reads return different instances over the
            // same document.
            get
            {
                return new vdDocumentComInterops(this);
            }
        }

        private void PushCheckFigureVisibilityEx(vdViewport vport)
        {
            this.mCheckFigureVisibilityExStack.Push(vport);
        }

        private void PopCheckFigureVisibilityEx()
        {
            // Popping an empty stack is ignored instead of throwing.
            if (this.mCheckFigureVisibilityExStack.Count > 0)
                this.mCheckFigureVisibilityExStack.Pop();
        }

        /// <summary>
        /// While the viewport stays pushed, CheckFigureVisibility defers to it; each push needs a
        /// matching PopLayoutFrozenLayers.
        /// </summary>
        internal void PushLayoutFrozenLayers(vdViewport vport)
        {
            this.PushCheckFigureVisibilityEx(vport);
        }

        internal void PopLayoutFrozenLayers()
        {
            this.PopCheckFigureVisibilityEx();
        }


        /// <summary>
        /// Returns false for a null or empty printer array. PDF/A output is chosen by the
        /// ExportAs_PDF_A bit of the file's PDFExportProperties.
        /// </summary>
        public bool ExportMultiPagePDF(vdPrintArray printers, string filename)
        {
            if (printers == null || printers.Count == 0)
                return false;

            var pdf = new RenderFormats.PdfRender((FileProperties.PDFExportProperties & vdFileProperties.PDFExportPropertiesFlags.ExportAs_PDF_A) != 0, true);
            return PrinterRender.ExportMultiPagePDF(pdf, this, printers.Items, filename);
        }
        #region Public Functions
        /// <summary>
        /// Saving is delegated to Reflections and chosen by the file type extension.
        /// </summary>
        public System.IO.MemoryStream SaveToMemoryStream(string fileTypeExtension)
        {
            return Reflections.SaveToMemoryStream(this, fileTypeExtension);
        }
        public bool LoadFromStream(System.IO.Stream stream, string fileTypeExtension)
        {
            // Unlike LoadFromMemory, a null stream is not checked and the Seek call throws
            // NullReferenceException.
            stream.Seek(0, System.IO.SeekOrigin.Begin);
            return Reflections.LoadFromStream(this, stream, fileTypeExtension);
        }

        /// <summary>
        /// Returns null when Reflections produces no stream, otherwise the stream's full contents
        /// as a new array.
        /// </summary>
        public byte[] SaveToDataBuffer(string fileTypeExtension)
        {
            var ms = Reflections.SaveToMemoryStream(this, fileTypeExtension);
            if (ms == null)
                return null;
            return ms.ToArray();
        }
        /// <summary>
        /// Copies count bytes starting at offset into a new MemoryStream, rewinds it, loads from it
        /// and closes it. bytes is taken by ref but is never reassigned here. With offset 16 and
        /// count 100, bytes 16 through 115 are loaded.
        /// </summary>
        public bool LoadFromDataBuffer(ref Byte[] bytes, int offset, int count, string fileTypeExtension)
        {
            var ms = new System.IO.MemoryStream();
            System.IO.BinaryWriter bw = new System.IO.BinaryWriter(ms);
            bw.Write(bytes, offset, count);
            bw.Flush();
            ms.Seek(0, System.IO.SeekOrigin.Begin);

            bool ret = Reflections.LoadFromStream(this, ms, fileTypeExtension);
            ms.Close();
            return ret;
        }
        #endregion
    }


}
