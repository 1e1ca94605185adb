using System;
using System.Collections.Generic;
using System.Reflection;
using Unique.Utilities;

namespace Unique.CoreBase.ActionBase
{
	/// <summary>
	/// Finds the action classes of this assembly (the C# classes of Unique.CAIRS.Common.Actions).
	/// Unique.CAIRS.Common's ActionReflector searches its own assembly first and hands on to this
	/// one for the classes it does not hold.
	/// </summary>
	public class ActionReflector
	{
		/// <summary>
		/// Every type of this assembly's first module that implements IActionClass.
		/// </summary>
		public static List<Type> ReturnAllActionSchemaClassTypes()
		{
			ReflectionHelper objReflector = new ReflectionHelper();
			Module[] aMods = Assembly.GetExecutingAssembly().GetModules(false);
			return objReflector.ReturnAllClassTypesMatchingInterfaceInModule(aMods[0], typeof(IActionClass).Name);
		}

		/// <summary>
		/// A new instance of the action class named className, or null when this assembly has none.
		/// </summary>
		public static IActionClass GetActionClassByName(string className)
		{
			ReflectionHelper objReflector = new ReflectionHelper();
			Module[] aMods = Assembly.GetExecutingAssembly().GetModules(false);
			Type aType = objReflector.ReturnClassByInterfaceAndName(aMods[0], typeof(IActionClass).Name, className);
			if (aType == null)
				return null;
			return (IActionClass)Activator.CreateInstance(aType);
		}
	}
}
