namespace SELNETOR.Constants
{
    /// <summary>
    /// Slots of the MCP's five stages in its arrays.
    /// </summary>
    public enum IndexOfMCP : int
    {
        OneD = 0,
        TwoD = 1,
        TwoDOffset = 2,
        ThreeD = 3,
        ThreeDOffset = 4,
    }

    /// <summary>
    /// Slots of the MCP's three reference planes.
    /// </summary>
    public enum IndexOfDirection : int
    {
        TL = 0,
        LH = 1,
        TH = 2,
    }
}
