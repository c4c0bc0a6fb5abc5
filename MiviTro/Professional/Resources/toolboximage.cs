/*
 * Empty public class with only a parameterless constructor.
 */
namespace MiviTro.Professional.Resources
{
		

		public class toolboximage
    {
		public toolboximage()
		{
		}
    }
}
