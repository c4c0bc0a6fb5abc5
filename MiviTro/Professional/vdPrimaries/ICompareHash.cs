/*
 * Declares one method returning an int compare hash; unlike the other interfaces here it has no
 * COM attributes.
 */
namespace MiviTro.Professional.vdPrimaries
{
  public interface ICompareHash
  {
    int GetCompareHashCode();
  }
}
