// Part of the stand-ins for ActiveX controls with big interfaces (the grid, the 3D viewer): hands a
// plain object out as any interface of the control's library and forwards each call to it by
// member name, so the object holds only the members that are called.
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Activation;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Runtime.Remoting.Services;

namespace ActiveXStandIn
{
    public class ByName : RealProxy, IRemotingTypeInfo
    {
        private static readonly ConditionalWeakTable<object, object> handedOut = new ConditionalWeakTable<object, object>();
        private readonly object target;
        private readonly Assembly library;

        internal ByName(Type type, object target, Assembly library) : base(type)
        {
            this.target = target;
            this.library = library;
        }

        /// <summary>Hands <paramref name="target"/> out (always the same proxy for one target).</summary>
        public static T Wrap<T>(object target) where T : class
        {
            if (target == null) return null;
            // A control goes out as its own class, so that late-bound calls find its members.
            return (T)handedOut.GetValue(target, t => new ByName(t is MarshalByRefObject ? t.GetType() : typeof(T), t, typeof(T).Assembly).GetTransparentProxy());
        }

        /// <summary>A new proxy handing <paramref name="target"/> out as a <paramref name="type"/> (an interface).</summary>
        public static object Wrap(Type type, object target)
        {
            return new ByName(type, target, type.Assembly).GetTransparentProxy();
        }

        public string TypeName
        {
            get { return target.GetType().FullName; }
            set { }
        }

        /// <summary>Castable to what the target is, and to every interface of the control's library.</summary>
        public bool CanCastTo(Type type, object o)
        {
            return type.IsInstanceOfType(target) || (type.IsInterface && type.Assembly == library);
        }

        public override IMessage Invoke(IMessage msg)
        {
            var construction = msg as IConstructionCallMessage;
            if (construction != null)
                return EnterpriseServicesHelper.CreateConstructionReturnMessage(construction, (MarshalByRefObject)GetTransparentProxy());
            var call = (IMethodCallMessage)msg;
            object[] args = call.Args;
            MethodInfo method = Find(call.MethodName, args);
            if (method == null)
                return new ReturnMessage(new NotSupportedException(target.GetType().Name + " has no " + call.MethodName), call);
            try
            {
                object result = method.Invoke(target, args);
                return new ReturnMessage(result, args, args.Length, call.LogicalCallContext, call);
            }
            catch (TargetInvocationException e)
            {
                return new ReturnMessage(e.InnerException, call);
            }
        }

        private MethodInfo Find(string name, object[] args)
        {
            foreach (MethodInfo method in target.GetType().GetMethods(BindingFlags.Public | BindingFlags.Instance))
            {
                if (method.Name != name) continue;
                ParameterInfo[] parameters = method.GetParameters();
                if (parameters.Length != args.Length) continue;
                bool fits = true;
                for (int i = 0; i < args.Length && fits; i++)
                {
                    Type type = parameters[i].ParameterType;
                    if (type.IsByRef) type = type.GetElementType();
                    fits = args[i] == null ? !type.IsValueType : type.IsInstanceOfType(args[i]);
                }
                if (fits) return method;
            }
            return null;
        }
    }

    /// <summary>On a ContextBoundObject class: creating the class gives a ByName proxy to a new
    /// <see cref="Target"/> instead, castable to the interfaces of <see cref="Library"/>'s assembly.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class ByNameProxyAttribute : ProxyAttribute
    {
        public ByNameProxyAttribute(Type target, Type library)
        {
            Target = target;
            Library = library;
        }

        public Type Target { get; }
        public Type Library { get; }

        public override MarshalByRefObject CreateInstance(Type serverType)
        {
            return (MarshalByRefObject)new ByName(serverType, Activator.CreateInstance(Target), Library.Assembly).GetTransparentProxy();
        }
    }
}
