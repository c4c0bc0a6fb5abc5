using System;

namespace MiviTro.Professional.vdObjects
{
    public partial class vdFileProperties
    {
        /// <summary>Called by a writer while it saves the file: the modified time becomes now.</summary>
        public void OnSaveUpdateTime()
        {
            if (mOnSaveUpdateTime)
                mModifiedTime = DateTime.Now.ToBinary();
        }
    }
}
