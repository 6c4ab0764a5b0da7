namespace SELNETOR.Graphics
{
    /// <summary>
    /// Values match SELNETOR.Constants.GeometryAxisConstant, so an int cast converts between them.
    /// </summary>
    public enum GeometryAxisConstant : int
    {
        none = 0,
        X = 1,
        Y = 2,
        Z = 3,
        XAxis = X, YAxis = Y, ZAxis = Z,
    }
}
