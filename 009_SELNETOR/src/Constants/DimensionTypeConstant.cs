/*
 * Names dimension counts one to three as ints, zero meaning none defined.
 */
namespace SELNETOR.Constants
{
    public enum DimensionTypeConstant : int
    {
        NoneDefined = 0,
        D1 = 1,
        D2 = 2,
        D3 = 3,
        Dimension_1D = D1, Dimension_2D = D2, Dimension_3D = D3, OneD = D1, TwoD = D2, ThreeD = D3,
    }
}
