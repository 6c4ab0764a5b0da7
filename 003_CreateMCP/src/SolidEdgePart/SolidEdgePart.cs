/*
 * Declares the part-document automation types this program calls, as dispatch-only COM interfaces
 * plus one enumeration. Every member call is routed through IDispatch by its DispId, so the order
 * of members here does not matter, but each DispId must match the server. Data flows from
 * PartDocument.Models to a Models collection whose Item yields a Model, and from a
 * CoordinateSystems collection whose Item yields a CoordinateSystem, whose AttributeSets leads
 * into the SolidEdgeFramework namespace. The type-identifier attributes let the runtime treat
 * these declarations as equivalent to same-identity types declared in another assembly.
 */
namespace SolidEdgePart {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Equivalence for this enum is keyed by the scope GUID and the full type name given here, so
    /// renaming the enum or its namespace breaks the match.
    /// </summary>
    [System.Runtime.InteropServices.TypeIdentifierAttribute("8a7efa42-f000-11d1-bdfc-080036b4d502", "SolidEdgePart.ModelingModeConstants")]
    public enum ModelingModeConstants {
        
        /// <summary>
        /// Values travel to the server as plain integers, so these numbers must stay as they are.
        /// </summary>
        seModelingModeSynchronous = 1,
        
        /// <summary>
        /// Any integer outside 1 and 2 can still be cast to this enum and sent to the setter; the
        /// server decides what it accepts.
        /// </summary>
        seModelingModeOrdered = 2,
    }
    
    /// <summary>
    /// Interface equivalence uses this Guid, so it must not change even if the interface name does.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("23C52E80-4698-11CE-B307-0800363A1E02")]
    public interface PartDocument {
        
        /// <summary>
        /// Resolved through IDispatch by DispId 24681 on every read.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24681)]
        SolidEdgePart.Models Models {
            // The result is marshaled as a COM interface pointer and wrapped in a runtime callable
            // wrapper.
            [System.Runtime.InteropServices.DispIdAttribute(24681)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// Reading and writing share DispId 24753, telling the property get and put apart by
        /// dispatch flags.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24753)]
        SolidEdgePart.ModelingModeConstants ModelingMode {
            [System.Runtime.InteropServices.DispIdAttribute(24753)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // Setting the mode assigns an enum value that is sent as its integer.
            [System.Runtime.InteropServices.DispIdAttribute(24753)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
    }
    
    /// <summary>
    /// DefaultMember names Item, so Item is the default member, matching DispId 0, and C# callers
    /// still invoke Item explicitly.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("49852F8C-A403-11CE-818E-0800363A1E02")]
    public interface Models : System.Collections.IEnumerable {
        
        /// <summary>
        /// The index is an object marshaled as a VARIANT, so a number or a string can be passed,
        /// and the server interprets it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        SolidEdgePart.Model Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index);
    }
    
    /// <summary>
    /// Only one member is declared, so nothing else on a model can be called through this type.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("49852F7F-A403-11CE-818E-0800363A1E02")]
    public interface Model {
        
        /// <summary>
        /// Read-only flag fetched by DispId 167; there is no setter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(167)]
        bool IsBodyReplaceable {
            [System.Runtime.InteropServices.DispIdAttribute(167)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }
    
    /// <summary>
    /// Inherits IEnumerable so foreach can walk the collection through the server's enumerator.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("A71C54F3-F998-11D2-BEE5-080036B4D502")]
    public interface CoordinateSystems : System.Collections.IEnumerable {
        
        /// <summary>
        /// Count comes from the server on each read, so it reflects the collection at that moment.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        int Count {
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// DispId 0 makes Item the dispatch default value, and the index is passed as a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        SolidEdgePart.CoordinateSystem Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index);
    }
    
    /// <summary>
    /// A coordinate system exposes only its attribute sets in this declaration.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("A71C54E7-F998-11D2-BEE5-080036B4D502")]
    public interface CoordinateSystem {
        
        /// <summary>
        /// Returned through IDispatch as the attribute sets of this coordinate system.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(65529)]
        SolidEdgeFramework.AttributeSets AttributeSets {
            // Marshaled as IDispatch instead of a typed interface pointer, so the runtime wraps
            // whatever dispatch object the server returns.
            [System.Runtime.InteropServices.DispIdAttribute(65529)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }
}
