/*
 * Numbers the axes X, Y and Z as 1 to 3, with zero meaning none.
 */
namespace SELNETOR.Constants
{
    public enum GeometryAxisConstant : int
    {
        NoneDefined = 0, Axis_Nothing = 0,
        X = 1,
        Y = 2,
        Z = 3,
        /// <summary>
        /// Axis_T, Axis_L and Axis_H, and their T_Axis style forms, share the values of X, Y and Z.
        /// </summary>
        Axis_T = X, Axis_L = Y, Axis_H = Z, T_Axis = X, L_Axis = Y, H_Axis = Z,
    }
}
