namespace MiviTro.Professional.Properties {
    /// <summary>
    /// A class that can be used to store and retrieve application settings.
    /// <para>
    /// More information on application settings is available on Microsoft's website: 
    /// http://go.microsoft.com/fwlink/?LinkId=51995
    /// </para>
    /// </summary>
    internal sealed class Settings
    {
		/// <summary>
		/// Constructor
		/// </summary>
        public Settings() {
        }

		/// <summary>
		/// Setting changing event handler
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">Setting changing event information</param>
		private void SettingChangingEventHandler(object sender, System.Configuration.SettingChangingEventArgs e)
        {
        }
        
		/// <summary>
		/// Settings saving event handler
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">Cancel event information</param>
		private void SettingsSavingEventHandler(object sender, System.ComponentModel.CancelEventArgs e)
        {
        }
    }
}
