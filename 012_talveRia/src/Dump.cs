/*
 * Exposes a static StartUp flag that always reads true; any value assigned to it is discarded.
 */
using System;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace talveRia
{
    public static class Dump
    {
        public static Boolean StartUp
        {
            get
            {
                return true;
            }
            set
            {
                
            }
        }

    }
}
