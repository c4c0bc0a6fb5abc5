/*
 * Holds a layer filter as eight text conditions (name pattern, on, frozen, lock, plot, pen color,
 * line type, line weight), where an empty string means the condition is not applied.
 * IsLayerAcceptable tests a vdLayer against every condition and passes only when all of them pass.
 * ToDXFstring renders the same conditions as one text expression joined by " AND ". Setting Name
 * converts the wildcard text into a regular expression right away and records whether it was
 * negated with a leading "~". Matching reads that converted pattern and flag, so Name must be set
 * through the property before layers are tested.
 */
using System;
using System.Collections.Generic;
using MiviTro.Professional.vdObjects;
using System.Text.RegularExpressions;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdPrimaries
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayersFilterClass))]
    [Guid("F09AB623-B783-454a-9BB3-F8CE98ED8BB0")]
    public class vdLayersFilterClass : IvdLayersFilterClass, IVDSerialise
    {
        public const string classname = "vdLayersFilterClass";

        public vdLayersFilterClass()
        {
        }

        /// <summary>
        /// Each condition that is not empty adds one clause, and " AND " goes in only when earlier
        /// text exists. On is written inverted as OFF, so On "false" gives OFF=="True". The
        /// true/false conditions are matched case-insensitively.
        /// </summary>
        internal string ToDXFstring()
        {
            string ret = "";
            if (this.Name != "")
                ret += "NAME==\"" + this.Name + "\"";
            if (this.On != "")
            {
                if (ret != "")
                    ret += " AND ";
                if (String.Compare(this.On, "false", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "OFF==\"True\"";
                else if (String.Compare(this.On, "true", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "OFF==\"False\"";
            }
            if (this.Frozen != "")
            {
                if (ret != "")
                    ret += " AND ";
                if (String.Compare(this.Frozen, "false", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "FROZEN==\"False\"";
                else if (String.Compare(this.Frozen, "true", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "FROZEN==\"True\"";
            }
            if (this.Lock != "")
            {
                if (ret != "")
                    ret += " AND ";
                if (String.Compare(this.Lock, "false", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "LOCKED==\"False\"";
                else if (String.Compare(this.Lock, "true", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "LOCKED==\"True\"";
            }
            if (this.Plot != "")
            {
                if (ret != "")
                    ret += " AND ";
                if (String.Compare(this.Plot, "false", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "PLOTTABLE==\"False\"";
                else if (String.Compare(this.Plot, "true", StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "PLOTTABLE==\"True\"";
            }
            if (this.PenColor != "")
            {
                if (ret != "")
                    ret += " AND ";
                // A numeric pen color is written one higher, so "5" becomes COLOR=="6". Text that
                // is not an integer is copied as it is.
                int iData = 0;
                if (int.TryParse(this.PenColor, out iData))
                {
                    iData++;
                    ret += "COLOR==\"" + iData.ToString() + "\"";
                }
                else
                    ret += "COLOR==\"" + this.PenColor.ToString() + "\"";
            }

            if (this.LineType != "")
            {
                if (ret != "")
                    ret += " AND ";

                string LnType = this.LineType.ToString();

                // "Solid" is written as "Continuous". Every other line type name passes through
                // unchanged.
                if (String.Compare(LnType, "Solid", StringComparison.InvariantCultureIgnoreCase) == 0)
                    LnType = "Continuous";

                ret += "LINETYPE==\"" + LnType + "\"";
            }

            if (this.LineWeight != "")
            {
                if (ret != "")
                    ret += " AND ";

                // The three special weights each map to a fixed negative value. Any other value
                // loses its first three characters, the "LW_" prefix the setter adds, and is
                // divided by 100. For example, "LW_25" gives 25 / 100 and is written as "0.25".
                // Text that does not parse falls back to "-0.03".
                if (String.Compare(this.LineWeight, VdConstLineWeight.LW_DOCUMENTDEFAULT.ToString(), StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "LINEWEIGHT==\"-0.03\"";
                else if (String.Compare(this.LineWeight, VdConstLineWeight.LW_BYBLOCK.ToString(), StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "LINEWEIGHT==\"-0.02\"";
                else if (String.Compare(this.LineWeight, VdConstLineWeight.LW_BYLAYER.ToString(), StringComparison.InvariantCultureIgnoreCase) == 0)
                    ret += "LINEWEIGHT==\"-0.01\"";
                else
                {
                    double iData = 0;
                    if (Double.TryParse(this.LineWeight.Substring(3, this.LineWeight.Length - 3), out iData))
                    {
                        iData = iData / 100;
                        ret += "LINEWEIGHT==\"" + iData.ToString("0.00") + "\"";
                    }
                    else
                        ret += "LINEWEIGHT==\"-0.03\"";
                }
                return ret;
            }
            return ret;
        }
        /// <summary>
        /// Set by FixSearchstr when the name pattern starts with "~" and read by IsFilterAcceptable
        /// to invert the match. Only the most recent Name assignment decides it.
        /// </summary>
        bool reverse;
        string mFrozen = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Frozen")]
        [GlobalizedDescription("Get/Set the frozen value to find.")]
        public String Frozen
        {
            get { return mFrozen; }
            set { mFrozen = value; }
        }

        string mLock = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Lock")]
        [GlobalizedDescription("Get/Set the frozen value to find.")]
        public String Lock
        {
            get { return mLock; }
            set { mLock = value; }
        }

        string mOn = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("On")]
        [GlobalizedDescription("Get/Set the On value to find.")]
        public String On
        {
            get { return mOn; }
            set { mOn = value; }
        }

        string mPlot = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Plot")]
        [GlobalizedDescription("Get/Set the Plot value to find.")]
        public String Plot
        {
            get { return mPlot; }
            set { mPlot = value; }
        }

        string mName = "";
        /// <summary>
        /// The regular expression built from mName by FixSearchstr, or "*" when the name means
        /// match everything. Only the Name setter updates it.
        /// </summary>
        string mFixedName = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Name")]
        [GlobalizedDescription("Get/Set the name to find while processing the filter.")]
        public String Name
        {
            get { return mName; }
            // Null is stored as null, and mFixedName and reverse keep their earlier values. Any
            // other value is copied and converted at once, so matching never has to parse the
            // wildcard text again.
            set
            {
                if (value == null)
                {
                    mName = null;
                    return;
                }
                mName = new string(value.ToCharArray());
                mFixedName = FixSearchstr(mName);
            }
        }

        string mPenColor = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PenColor")]
        [GlobalizedDescription("Get/Set the pencolor of the layers to find.")]
        public String PenColor
        {
            get { return mPenColor; }
            set { mPenColor = value; }
        }

        string mLineType = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineType")]
        [GlobalizedDescription("Get/Set the Linetype of the Layers to find.")]
        public String LineType
        {
            get { return mLineType; }
            set { mLineType = value; }
        }

        string mLineWeight = "";
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineWeight")]
        [GlobalizedDescription("Get/Set the line weight of the layer to find.")]
        public String LineWeight
        {
            get { return mLineWeight; }
            // Normalises to the "LW_" form so comparisons against layer.LineWeight.ToString() and
            // ToDXFstring's Substring(3) see the prefix. An empty value clears the condition.
            set
            {
                mLineWeight = value;
                if (mLineWeight != "" && !mLineWeight.StartsWith("LW_", StringComparison.InvariantCultureIgnoreCase))
                    mLineWeight = "LW_" + mLineWeight;
            }
        }
        #region Functions
        /// <summary>
        /// Turns the user's wildcard text into an anchored regular expression. Blank text, or text
        /// equal to the dictionary's "Search" entry, gives "*", which IsFilterAcceptable treats as
        /// match all. Leading "~" characters are removed and set reverse. "." is replaced before
        /// "*" and "?", so the dots those two produce are not turned into \W. For example, "~A#*"
        /// sets reverse and gives ^\s*A[0-9].*\s*$.
        /// </summary>
        private string FixSearchstr(string search)
        {
            reverse = false;
            search = search.Trim();
            if (search == GlobalizedDictionary.Dictionary["Search"])
                return "*";
            if (search == "")
                return "*";
            if (search.StartsWith("~"))
            {
                reverse = true;
                search = search.TrimStart('~');
            }

            if (search.Contains("#"))
                search = search.Replace("#", "[0-9]");
            if (search.Contains("@"))
                search = search.Replace("@", @"\D");
            if (search.Contains("."))
                search = search.Replace(".", @"\W");
            if (search.Contains("*"))
                search = search.Replace("*", ".*");
            if (search.Contains("?"))
                search = search.Replace("?", ".");
            // A "~" that was not at the start becomes a regex start anchor.
            if (search.Contains("~"))
                search = search.Replace("~", @"^");
                
            if (search.Contains("'"))
                search = search.Replace("'", @"\\\");
            // The outer \s* lets the pattern match names that have spaces before or after them.
            search = @"^\s*" + search + @"\s*$";
            return search;
        }
        /// <summary>
        /// "*" and "" accept any name without running a regex. Otherwise the layer name is passed
        /// through Regex.Escape and matched case-insensitively and culture-invariantly. If Regex
        /// throws, for example on a malformed pattern, a plain StartsWith against the pattern text
        /// decides instead. The result is then inverted when reverse is set.
        /// </summary>
        private bool IsFilterAcceptable(string layerName, string filter)
        {
            if (filter == "*")
                return true;
            if (filter == "")
                return true;
            bool Check = false;
            try
            {
                layerName = Regex.Escape(layerName);
                Check = Regex.IsMatch(layerName, filter, RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.CultureInvariant);
            }
            catch
            {
                Check = layerName.StartsWith(filter);
            }
            if (reverse)
                return !Check;
            return Check;
        }
        /// <summary>
        /// Compares the layer's pen color text with the filter text ignoring case. Unlike
        /// ToDXFstring, nothing is added to numbers here.
        /// </summary>
        private bool isPencolorAcceptable(vdLayer layer)
        {
            if (this.PenColor == "")
                return true;
            if (String.Compare(layer.PenColor.ToString(), this.PenColor, StringComparison.InvariantCultureIgnoreCase) == 0)
                return true;
            return false;
        }
        private bool isLinetypeAcceptable(vdLayer layer)
        {
            if (this.LineType == "")
                return true;
            if (String.Compare(layer.LineType.ToString(), this.LineType, StringComparison.InvariantCultureIgnoreCase) == 0)
                return true;
            return false;
        }
        /// <summary>
        /// The setter has already added "LW_", so a filter of "25" is compared as "LW_25" against
        /// the layer's line weight text.
        /// </summary>
        private bool isLineWeightAcceptable(vdLayer layer)
        {
            if (this.LineWeight == "")
                return true;
            if (String.Compare(layer.LineWeight.ToString(), this.LineWeight, StringComparison.InvariantCultureIgnoreCase) == 0)
                return true;
            return false;
        }
        /// <summary>
        /// Lock, On, Frozen and Plot share this form. Empty accepts any layer, "true" or "false" in
        /// any case must equal the layer flag, and any other text rejects every layer.
        /// </summary>
        private bool isLockAcceptable(vdLayer layer)
        {
            if (this.Lock == "")
                return true;
            if (String.Compare(this.Lock, "true", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.Lock == true)
                return true;
            if (String.Compare(this.Lock, "false", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.Lock == false)
                return true;
            return false;
        }
        private bool isOnAcceptable(vdLayer layer)
        {
            if (this.On == "")
                return true;
            if (String.Compare(this.On, "true", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.On == true)
                return true;
            if (String.Compare(this.On, "false", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.On == false)
                return true;
            return false;
        }
        private bool isFrozenAcceptable(vdLayer layer)
        {
            if (this.Frozen == "")
                return true;
            if (String.Compare(this.Frozen, "true", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.Frozen == true)
                return true;
            if (String.Compare(this.Frozen, "false", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.Frozen == false)
                return true;
            return false;
        }
        private bool isPlotAcceptable(vdLayer layer)
        {
            if (this.Plot == "")
                return true;
            if (String.Compare(this.Plot, "true", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.Plot == true)
                return true;
            if (String.Compare(this.Plot, "false", StringComparison.InvariantCultureIgnoreCase) == 0 && layer.Plot == false)
                return true;
            return false;
        }
        /// <summary>
        /// An empty name accepts every layer. Any other name is matched with the converted pattern
        /// mFixedName, not with the raw text.
        /// </summary>
        private bool isNameAcceptable(vdLayer layer)
        {
            if (this.Name == "")
                return true;
            if (IsFilterAcceptable(layer.Name, this.mFixedName))
                return true;
            return false;
        }
        /// <summary>
        /// All eight checks must pass. The &amp;&amp; chain stops at the first failure, so the name
        /// regex, the most costly check, runs first and the remaining checks are skipped for layers
        /// it rejects.
        /// </summary>
        public bool IsLayerAcceptable(vdLayer layer)
        {
            if (
                isNameAcceptable(layer) && isFrozenAcceptable(layer) && isOnAcceptable(layer) &&
                isPlotAcceptable(layer) && isLinetypeAcceptable(layer) && isLineWeightAcceptable(layer) &&
                isLockAcceptable(layer) && isPencolorAcceptable(layer)
                )
                return true;
            return false;
        }
        /// <summary>
        /// True only when all eight conditions are exactly "". A null Name counts as not empty.
        /// </summary>
        public bool IsFilterEmpty()
        {
            if (
                this.Frozen == "" && this.LineType == "" && this.LineWeight == "" && this.Lock == "" &&
                this.Plot == "" && this.Name == "" && this.On == "" && this.PenColor == ""
                )
                return true;
            return false;
        }
        #endregion
        #region IVDSerialise
        /// <summary>
        /// Writes the backing fields under the same keys that DeSerialize recognises.
        /// </summary>
        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mName, "Name");
            serializer.Serialize(mPenColor, "PenColor");
            serializer.Serialize(mLineType, "LineType");
            serializer.Serialize(mLineWeight, "LineWeight");
            serializer.Serialize(mFrozen, "Frozen");
            serializer.Serialize(mLock, "Lock");
            serializer.Serialize(mOn, "On");
            serializer.Serialize(mPlot, "Plot");
        }
        /// <summary>
        /// Assigns the backing fields directly and bypasses the property setters, so mFixedName,
        /// reverse and the "LW_" prefix are not updated here. Each value is cast to String, so a
        /// value of any other type throws. Returns false for an unknown field name and leaves it to
        /// the caller.
        /// </summary>
        public bool DeSerialize(DeSerializer deserializer, string fieldname,
            object value)
        {
            if (fieldname == "Name")
                mName = (String)value;
            else if (fieldname == "PenColor")
                mPenColor = (String)value;
            else if (fieldname == "LineType")
                mLineType = (String)value;
            else if (fieldname == "LineWeight")
                mLineWeight = (String)value;
            else if (fieldname == "Frozen")
                mFrozen = (String)value;
            else if (fieldname == "Lock")
                mLock = (String)value;
            else if (fieldname == "On")
                mOn = (String)value;
            else if (fieldname == "Plot")
                mPlot = (String)value;
            else
                return false;
            // True means the field was handled by this class.
            return true;
        }
        #endregion
    }
}
