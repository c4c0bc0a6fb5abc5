/*
 * Event data that carries one string of text in a read/write property backed by a private field,
 * exposed to COM under a fixed GUID.
 */
using System;

namespace MiviTro.Professional.vdCommandLine 
{
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("8E9A6321-9EE5-4EB8-9E84-C9D846CC5583")]
    public class UserTextEnterPressedEventArgs : EventArgs
    {
        private string mUsertText;
        public string UsertText
        {
            get { return mUsertText; }
            set { mUsertText = value; }
        }
    }
}
