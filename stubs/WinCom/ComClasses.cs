// Stands in for COM activation by ProgId (Type.GetTypeFromProgID, Activator.CreateInstance and
// Marshal.GetActiveObject's running object table), which Mono does not implement: a ProgId is
// looked up under HKEY_CLASSES_ROOT\<ProgId> of the registry stand-in, whose values "Class" and
// "CodeBase" name the .NET class and its assembly file, as RegAsm /codebase records a class; an
// object created here is the running object of its class until the process ends. On Windows the
// calls go to COM.
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using Microsoft.Win32;

namespace WinCom
{
    public static class ComClasses
    {
        private static readonly Dictionary<Type, object> m_running = new Dictionary<Type, object>();

        /// <summary>The class registered for the ProgId, or null when none is.</summary>
        public static Type GetTypeFromProgID(string progId)
        {
            if (Registry.IsWindows)
                return Type.GetTypeFromProgID(progId);
            string cls = Registry.GetValue(RegistryHive.ClassesRoot, progId, "Class");
            string codeBase = Registry.GetValue(RegistryHive.ClassesRoot, progId, "CodeBase");
            if (cls == null || codeBase == null)
                return null;
            return Assembly.LoadFrom(codeBase).GetType(cls, true);
        }

        public static object CreateInstance(Type type)
        {
            if (Registry.IsWindows)
                return Activator.CreateInstance(type, true);
            object o = Activator.CreateInstance(type, true);
            m_running[type] = o;
            return o;
        }

        /// <summary>The running object of the ProgId's class; throws COMException (MK_E_UNAVAILABLE) when none runs.</summary>
        public static object GetActiveObject(string progId)
        {
            if (Registry.IsWindows)
                return Marshal.GetActiveObject(progId);
            Type type = GetTypeFromProgID(progId);
            object o;
            if (type != null && m_running.TryGetValue(type, out o))
                return o;
            throw new COMException("Operation unavailable", unchecked((int)0x800401E3));
        }
    }
}
