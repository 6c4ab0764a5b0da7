// Stand-in for the Solid Edge host (a CAD system, not rebuilt here): the RealProxy that does what
// COM does for the parts. Each part declares its own [ComImport] interfaces; this proxy lets one
// stand-in object be cast to any of them and dispatches every call by member name to the object.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;

namespace SolidEdge.StandIn
{
    public sealed class ComProxy : RealProxy, IRemotingTypeInfo
    {
        static readonly ConditionalWeakTable<object, object> proxies = new ConditionalWeakTable<object, object>();
        readonly SeObject target;

        ComProxy(SeObject target) : base(target.GetType()) { this.target = target; }

        /// <summary>The proxy for a stand-in object (one per object, so identity holds); anything else as it is.</summary>
        public static object Wrap(object value)
        {
            if (value is SeObject o && !RemotingServices.IsTransparentProxy(value))
                return proxies.GetValue(o, k => new ComProxy((SeObject)k).GetTransparentProxy());
            return value;
        }

        /// <summary>The stand-in object behind a proxy; anything else as it is.</summary>
        public static object Unwrap(object value)
        {
            if (value != null && RemotingServices.IsTransparentProxy(value) && RemotingServices.GetRealProxy(value) is ComProxy p)
                return p.target;
            return value;
        }

        public string TypeName { get => target.GetType().FullName; set { } }

        public bool CanCastTo(Type type, object o) =>
            type.IsInstanceOfType(target) || (type.IsInterface && type.IsImport);

        public override IMessage Invoke(IMessage msg)
        {
            if (msg is System.Runtime.Remoting.Activation.IConstructionCallMessage ctor)
                return System.Runtime.Remoting.Services.EnterpriseServicesHelper.CreateConstructionReturnMessage(ctor, (MarshalByRefObject)GetTransparentProxy());
            var call = (IMethodCallMessage)msg;
            object[] args = call.Args;
            for (int i = 0; i < args.Length; i++) args[i] = args[i] == Type.Missing ? null : Unwrap(args[i]);
            try
            {
                object result = Dispatch(call.MethodName, args);
                var method = call.MethodBase as MethodInfo;
                var parms = call.MethodBase.GetParameters();
                for (int i = 0; i < args.Length && i < parms.Length; i++)
                    if (parms[i].ParameterType.IsByRef) args[i] = Coerce(Wrap(args[i]), parms[i].ParameterType.GetElementType());
                if (method != null && method.ReturnType != typeof(void)) result = Coerce(Wrap(result), method.ReturnType);
                return new ReturnMessage(result, args, args.Length, call.LogicalCallContext, call);
            }
            catch (TargetInvocationException e)
            {
                return new ReturnMessage(e.InnerException, call);
            }
            catch (Exception e)
            {
                return new ReturnMessage(e, call);
            }
        }

        object Dispatch(string name, object[] args)
        {
            const BindingFlags pub = BindingFlags.Public | BindingFlags.Instance | BindingFlags.OptionalParamBinding | BindingFlags.IgnoreCase;
            Type t = target.GetType();
            if (name == "GetEnumerator") return Enumerate(target);
            // Names are matched as IDispatch does, ignoring case.
            if (name.StartsWith("add_") && args.Length == 1 && args[0] is Delegate d && t.GetMethod(name) == null)
            { target.AddHandler(name.Substring(4), d); return null; }
            if (name.StartsWith("remove_") && args.Length == 1 && args[0] is Delegate r && t.GetMethod(name) == null)
            { target.RemoveHandler(name.Substring(7), r); return null; }
            if (name.StartsWith("get_") && t.GetMethod(name, pub) == null && t.GetProperty(name.Substring(4), pub) != null)
                return t.InvokeMember(name.Substring(4), pub | BindingFlags.GetProperty, null, target, args);
            if (name.StartsWith("set_") && t.GetMethod(name, pub) == null && t.GetProperty(name.Substring(4), pub) != null)
                return t.InvokeMember(name.Substring(4), pub | BindingFlags.SetProperty, null, target, args);
            if (name == "get_Item") name = "Item";
            return t.InvokeMember(name, pub | BindingFlags.InvokeMethod, null, target, args);
        }

        static IEnumerator Enumerate(object target)
        {
            foreach (object item in (IEnumerable)target) yield return Wrap(item);
        }

        static object Coerce(object value, Type type)
        {
            if (value == null || type.IsInstanceOfType(value) || RemotingServices.IsTransparentProxy(value)) return value;
            if (type.IsEnum) return Enum.ToObject(type, Convert.ToInt64(value));
            if (type == typeof(object)) return value;
            if (value is IConvertible && typeof(IConvertible).IsAssignableFrom(type)) return Convert.ChangeType(value, type);
            return value;
        }
    }

    /// <summary>Base of every stand-in object: keeps the event handlers the parts add.</summary>
    public abstract class SeObject : MarshalByRefObject
    {
        readonly Dictionary<string, List<Delegate>> handlers = new Dictionary<string, List<Delegate>>();

        internal void AddHandler(string evt, Delegate d)
        {
            if (!handlers.TryGetValue(evt, out var list)) handlers[evt] = list = new List<Delegate>();
            list.Add(d);
        }

        internal void RemoveHandler(string evt, Delegate d)
        {
            if (handlers.TryGetValue(evt, out var list)) list.Remove(d);
        }

        /// <summary>Raises an event as Solid Edge would: every handler the parts added gets the arguments.</summary>
        public void Raise(string evt, params object[] args)
        {
            if (!handlers.TryGetValue(evt, out var list)) return;
            for (int i = 0; i < args.Length; i++) args[i] = ComProxy.Wrap(args[i]);
            foreach (var d in list.ToArray()) d.DynamicInvoke(args);
        }

        public override object InitializeLifetimeService() => null;
    }
}
