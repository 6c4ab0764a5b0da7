namespace SELNETOR.Constants
{
    public enum GeometryAxisConstant : int
    {
        /// <summary>
        /// Zero is the default value, so an unset axis reads as NoneDefined.
        /// </summary>
        NoneDefined = 0,
        X = 1,
        Y = 2,
        Z = 3,
    }
}
