// Part of the stand-in for COM activation: `new X` of a [ComImport] class without Mono's COM
// interop. Mono's COM marshalling drops the input of [In, Out] ref string parameters and aborts
// the process on ref Array (SAFEARRAY) parameters; through remoting the calls reach the stand-in
// as plain managed calls. Register() must run before the first `new` of such a class (AxHost's
// static constructor calls it): each [ComImport] class is then activated through this channel,
// which creates the stand-in whose [Guid] is the class's CLSID (see Factory) and hands every call
// to it by name and parameter types. A late-bound operation that asks the object for its
// IDynamicMetaObjectProvider meta object (Visual Basic's late-bound property set) is bound against
// the stand-in's own members; Mono's Visual Basic runtime hands late-bound calls and gets on an
// object of a COM class to Type.InvokeMember (IDispatch), which Mono lacks, so those stay early-bound.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Dynamic;
using System.Linq.Expressions;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Activation;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Messaging;
using System.Threading;

namespace ActiveXStandIn
{
    public static class ComRemoting
    {
        private const string Scheme = "standin:";
        private static readonly HashSet<Type> registered = new HashSet<Type>();
        private static bool started;

        /// <summary>Routes the activation of every [ComImport] class of the program's assemblies,
        /// loaded now or later, to the stand-ins.</summary>
        public static void Register()
        {
            lock (registered)
            {
                if (started) return;
                started = true;
                ChannelServices.RegisterChannel(new Channel(), false);
                AppDomain.CurrentDomain.AssemblyLoad += (s, e) => Register(e.LoadedAssembly);
                foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies()) Register(assembly);
            }
        }

        private static void Register(Assembly assembly)
        {
            if (assembly.IsDynamic || assembly.GlobalAssemblyCache || assembly == typeof(object).Assembly) return;
            Type[] types;
            try { types = assembly.GetTypes(); }
            catch (ReflectionTypeLoadException e) { types = e.Types; }
            lock (registered)
            {
                foreach (Type t in types)
                {
                    if (t != null && t.IsClass && t.IsImport && registered.Add(t))
                        RemotingConfiguration.RegisterActivatedClientType(t, Scheme + "//standins");
                }
            }
        }

        /// <summary>The stand-in behind a [ComImport] object (null for any other object); late-bound
        /// calls on the object are bound against it.</summary>
        public static object StandInOf(object o)
        {
            if (o == null || !RemotingServices.IsTransparentProxy(o)) return null;
            string uri = RemotingServices.GetObjectUri((MarshalByRefObject)o);
            object standIn = null;
            if (uri != null) lock (Sink.Instance.objects) Sink.Instance.objects.TryGetValue(uri, out standIn);
            return standIn;
        }

        private class Channel : IChannelSender
        {
            public string ChannelName => "standin";
            public int ChannelPriority => 1;

            public string Parse(string url, out string objectURI)
            {
                objectURI = url;
                return url.StartsWith(Scheme) ? Scheme : null;
            }

            public IMessageSink CreateMessageSink(string url, object remoteChannelData, out string objectURI)
            {
                if (url == null && remoteChannelData is ChannelDataStore store && store.ChannelUris.Length == 1) url = store.ChannelUris[0];
                objectURI = url;
                return url != null && url.StartsWith(Scheme) ? Sink.Instance : null;
            }
        }

        /// <summary>Creates the stand-ins (the activator's Activate call) and calls them.</summary>
        private class Sink : IMessageSink
        {
            internal static readonly Sink Instance = new Sink();
            internal readonly Dictionary<string, object> objects = new Dictionary<string, object>();
            private int count;

            public IMessageSink NextSink => null;

            public IMessageCtrl AsyncProcessMessage(IMessage msg, IMessageSink replySink) => throw new NotSupportedException();

            public IMessage SyncProcessMessage(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                try
                {
                    if (call.MethodName == "Activate" && call.ArgCount == 1 && call.GetArg(0) is IConstructionCallMessage ctor)
                    {
                        object standIn = Factory.Create(ctor.ActivationType.GUID.ToString());
                        string uri = Scheme + "//standins/" + Interlocked.Increment(ref count);
                        lock (objects) objects[uri] = standIn;
                        var objRef = new ObjRef { URI = uri, TypeInfo = new RemoteType(ctor.ActivationType), ChannelInfo = new ChannelInfo(uri) };
                        return new ReturnMessage(new Constructed(objRef, ctor), null, 0, call.LogicalCallContext, call);
                    }
                    object target;
                    lock (objects) target = objects[call.Uri];
                    if (call.MethodBase.DeclaringType == typeof(IDynamicMetaObjectProvider) && !(target is IDynamicMetaObjectProvider))
                        return new ReturnMessage(new LateBound((Expression)call.GetArg(0), target), null, 0, call.LogicalCallContext, call);
                    MethodInfo method = Map((MethodInfo)call.MethodBase, target.GetType());
                    object[] args = call.Args;
                    object result = method.Invoke(target, args);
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

            /// <summary>The stand-in's method for a method of the [ComImport] class or of an interface.</summary>
            private static MethodInfo Map(MethodInfo method, Type standIn)
            {
                if (method.DeclaringType.IsInterface && method.DeclaringType.IsAssignableFrom(standIn)) return method;
                Type[] types = Array.ConvertAll(method.GetParameters(), p => p.ParameterType);
                return standIn.GetMethod(method.Name, BindingFlags.Public | BindingFlags.Instance, null, types, null)
                    ?? throw new NotSupportedException(standIn.FullName + " has no " + method.Name);
            }
        }

        /// <summary>The meta object of a [ComImport] object: every operation is bound by the caller's
        /// binder against the stand-in (found again from the object each time the rule runs).</summary>
        private class LateBound : DynamicMetaObject
        {
            private readonly DynamicMetaObject standIn;

            public LateBound(Expression expression, object target) : base(expression, BindingRestrictions.Empty, target)
            {
                Expression found = Expression.Call(typeof(ComRemoting).GetMethod(nameof(StandInOf)), Expression.Convert(expression, typeof(object)));
                standIn = new DynamicMetaObject(found, BindingRestrictions.GetExpressionRestriction(Expression.TypeEqual(found, target.GetType())), target);
            }

            public override DynamicMetaObject BindGetMember(GetMemberBinder binder) => binder.FallbackGetMember(standIn);
            public override DynamicMetaObject BindSetMember(SetMemberBinder binder, DynamicMetaObject value) => binder.FallbackSetMember(standIn, value);
            public override DynamicMetaObject BindInvokeMember(InvokeMemberBinder binder, DynamicMetaObject[] args) => binder.FallbackInvokeMember(standIn, args);
            public override DynamicMetaObject BindInvoke(InvokeBinder binder, DynamicMetaObject[] args) => binder.FallbackInvoke(standIn, args);
            public override DynamicMetaObject BindGetIndex(GetIndexBinder binder, DynamicMetaObject[] indexes) => binder.FallbackGetIndex(standIn, indexes);
            public override DynamicMetaObject BindSetIndex(SetIndexBinder binder, DynamicMetaObject[] indexes, DynamicMetaObject value) => binder.FallbackSetIndex(standIn, indexes, value);
            public override DynamicMetaObject BindConvert(ConvertBinder binder) => binder.FallbackConvert(standIn);
        }

        private class ChannelInfo : IChannelInfo
        {
            public ChannelInfo(string uri)
            {
                ChannelData = new object[] { new ChannelDataStore(new[] { uri }) };
            }

            public object[] ChannelData { get; set; }
        }

        private class RemoteType : IRemotingTypeInfo
        {
            public RemoteType(Type type)
            {
                TypeName = type.AssemblyQualifiedName;
            }

            public string TypeName { get; set; }

            public bool CanCastTo(Type fromType, object o) => true;
        }

        /// <summary>The activator's answer: where the new stand-in is reached.</summary>
        private class Constructed : IConstructionReturnMessage
        {
            private readonly IConstructionCallMessage call;

            public Constructed(ObjRef objRef, IConstructionCallMessage call)
            {
                ReturnValue = objRef;
                this.call = call;
            }

            public object ReturnValue { get; }
            public Exception Exception => null;
            public int OutArgCount => 0;
            public object[] OutArgs => new object[0];
            public string GetOutArgName(int index) => null;
            public object GetOutArg(int argNum) => null;
            public int ArgCount => 0;
            public object[] Args => new object[0];
            public bool HasVarArgs => false;
            public LogicalCallContext LogicalCallContext => call.LogicalCallContext;
            public MethodBase MethodBase => call.MethodBase;
            public string MethodName => call.MethodName;
            public object MethodSignature => call.MethodSignature;
            public string TypeName => call.TypeName;
            public string Uri => call.Uri;
            public string GetArgName(int index) => null;
            public object GetArg(int argNum) => null;
            public IDictionary Properties { get; } = new Hashtable();
        }
    }
}
