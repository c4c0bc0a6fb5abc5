namespace MiviTro.Generics
{
    /// <summary>Any vdArray&lt;T&gt;, whatever its item type (the object walker treats it as a branch).</summary>
    public interface IvdArray : System.Collections.IEnumerable
    {
        int Count { get; }
    }
}
