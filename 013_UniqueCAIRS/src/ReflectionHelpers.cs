using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Unique.Utilities
{
    /// <summary>
    /// Finds the classes that derive from a base class and returns one new instance of each (the
    /// metadata generator's menu classes, the repairs' conversions).
    /// </summary>
    public static class ReflectionHelpers
    {
        /// <summary>An instance of every concrete class in T's own assembly that derives from T.</summary>
        public static List<T> GetListOfDependentClasses<T>() where T : class
        {
            return CreateInstances<T>(new[] { typeof(T).Assembly });
        }

        /// <summary>An instance of every concrete class deriving from T in all loaded assemblies.</summary>
        public static List<T> GetListOfDependentClassesAcrossAssemblies<T>() where T : class
        {
            return CreateInstances<T>(AppDomain.CurrentDomain.GetAssemblies());
        }

        private static List<T> CreateInstances<T>(IEnumerable<Assembly> assemblies) where T : class
        {
            var result = new List<T>();
            foreach (Assembly assembly in assemblies)
            {
                Type[] types;
                try
                {
                    types = assembly.GetTypes();
                }
                catch (ReflectionTypeLoadException ex)
                {
                    // An assembly whose types don't all load still gives the ones that do.
                    types = ex.Types.Where(t => t != null).ToArray();
                }

                foreach (Type type in types.Where(IsCreatable<T>))
                {
                    result.Add((T)Activator.CreateInstance(type));
                }
            }
            return result;
        }

        private static bool IsCreatable<T>(Type t)
        {
            try
            {
                return t.IsClass && !t.IsAbstract && typeof(T).IsAssignableFrom(t) && t != typeof(T)
                       && t.GetConstructor(Type.EmptyTypes) != null;
            }
            catch (TypeLoadException)
            {
                // A type whose fields name an assembly this runtime lacks (WPF on Mono) is not one.
                return false;
            }
        }
    }
}
