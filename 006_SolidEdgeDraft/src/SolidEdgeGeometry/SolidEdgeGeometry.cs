namespace SolidEdgeGeometry
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// A model edge (for example an axis of a coordinate system). Bound by name through IDispatch.
    /// </summary>
    [ComImport, Guid("6B1E0C20-2A4D-4E7B-9C61-5F3D8A2B0020"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Edge
    {
        /// <summary>Fills the two arrays with the edge's start and end points (x, y, z, in metres).</summary>
        void GetEndPoints([In, Out, MarshalAs(UnmanagedType.SafeArray)] ref Array StartPoint, [In, Out, MarshalAs(UnmanagedType.SafeArray)] ref Array EndPoint);
    }
}
