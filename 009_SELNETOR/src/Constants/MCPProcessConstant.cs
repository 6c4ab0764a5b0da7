namespace SELNETOR.Constants
{
    /// <summary>
    /// D1 has only None, while D2 and D3 each pair Rotated with Offseted.
    /// </summary>
    public enum MCPProcessConstant : int
    {
        NoneDefined = 0,
        D1None = 1,
        D2Rotated = 2,
        D2Offseted = 3,
        D3Rotated = 4,
        D3Offseted = 5,
    }
}
