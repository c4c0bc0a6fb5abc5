namespace MiviTro.Serialize.Properties {
    /// <summary>
    ///   Class to query globalization and localization or localized resources.
    /// </summary>
    public static class Resource
    {

        public static string About {
            get {
                return "\n\nMiviTro Copyright © 2003–2020 by MiviTro. All rights reserved.\n\nFor DWG/DGN Formats this application incorporates \n Open Design Alliance software pursuant" +
                    " to a license agreement with Open Design Alliance.\nOpen Design Alliance Copyright©20" +
                    "02–2018 by OpenDesign Alliance. All rights reserved.";
            }
        }
    }
}
