// Part of the stand-in for COM activation: finds the stand-in class registered under a CLSID.
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;

namespace ActiveXStandIn
{
    public static class Factory
    {
        private static readonly Dictionary<Guid, Type> found = new Dictionary<Guid, Type>();
        private static bool besideLoaded;

        /// <summary>Creates the public, non-[ComImport] class whose [Guid] is <paramref name="clsid"/>,
        /// looked for in the loaded assemblies and then in the *.dll files beside the entry assembly.</summary>
        public static object Create(string clsid)
        {
            // Where real COM activation looks the CLSID up in the registry, this stub looks for a
            // managed class carrying that [Guid]. When it finds none, it throws the "class not
            // registered" COMException that a failed COM activation gives.
            Guid guid = new Guid(clsid.Trim('{', '}'));
            Type type;
            lock (found)
            {
                if (!found.TryGetValue(guid, out type))
                {
                    type = Find(guid);
                    if (type == null && !besideLoaded)
                    {
                        besideLoaded = true;
                        LoadBeside();
                        type = Find(guid);
                    }
                    if (type == null) throw new COMException("Class not registered: {" + guid + "}", unchecked((int)0x80040154));
                    found[guid] = type;
                }
            }
            return Activator.CreateInstance(type);
        }

        private static Type Find(Guid guid)
        {
            foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies())
            {
                if (assembly.IsDynamic) continue;
                Type[] types;
                try { types = assembly.GetExportedTypes(); }
                catch (Exception) { continue; }
                foreach (Type t in types)
                {
                    if (t.IsClass && !t.IsAbstract && !t.IsImport && t.IsDefined(typeof(GuidAttribute), false)
                        && t.GUID == guid && t.GetConstructor(Type.EmptyTypes) != null)
                        return t;
                }
            }
            return null;
        }

        private static void LoadBeside()
        {
            Assembly entry = Assembly.GetEntryAssembly();
            string dir = entry != null ? Path.GetDirectoryName(entry.Location) : AppDomain.CurrentDomain.BaseDirectory;
            foreach (string file in Directory.GetFiles(dir, "*.dll"))
            {
                try { Assembly.Load(AssemblyName.GetAssemblyName(file)); }
                catch (Exception) { }
            }
        }
    }
}
