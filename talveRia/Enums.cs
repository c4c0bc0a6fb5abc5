/*
 * Enumerations for dictionary kinds, DXF sections, block-or-layout checks and items to resolve.
 */
namespace talveRia
{
    internal enum DictionaryTypeEnum
    {
        None,
        MeshColor
    }

    /// <summary>
    /// Header to ACDSDATA follow the DXF section names, and Unknown and EndOfFile cover anything
    /// else and the file end.
    /// </summary>
    public enum Section
    {
        Header,
        Tables,
        Blocks,
        Entities,
        Objects,
        ACDSDATA,
        Unknown,
        EndOfFile
    }

    internal enum checkBlocksorLayout
    {
        DXFBlock,
        DXFLauout
    }

    internal enum checkResolve
    {
        LineTypeWithText,
        DimArrowBlock,
        HeaderValues,
        DimStyleTextStyle,
        DimensionBlock,
        InvInsert
    }
}
