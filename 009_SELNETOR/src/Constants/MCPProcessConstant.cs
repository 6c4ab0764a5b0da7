/*
 * Numbers five processing steps from 1 to 5: one for 1D, then a rotated and an offset step each
 * for 2D and 3D, with zero meaning none defined.
 */
namespace SELNETOR.Constants
{
    public enum MCPProcessConstant : int
    {
        NoneDefined = 0,
        D1None = 1,
        D2Rotated = 2,
        D2Offseted = 3,
        D3Rotated = 4,
        D3Offseted = 5,
        Process_1D = D1None, Process_2D = D2Rotated, Process_2D_Offset = D2Offseted, Process_3D = D3Rotated, Process_3D_Offset = D3Offseted,
        /// <summary>
        /// These aliases reuse the same values, so Process_Create equals both D1None and
        /// Process_1D.
        /// </summary>
        Process_Create = D1None, Process_UpdateRotate1 = D2Rotated, Process_UpdateOffset1 = D2Offseted, Process_UpdateRotate2 = D3Rotated, Process_UpdateOffset2 = D3Offseted,
    }
}
