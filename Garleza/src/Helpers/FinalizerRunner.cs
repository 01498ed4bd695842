using System;
using System.Reflection;

namespace Garleza.Helpers
{
	/// <summary>
	/// Runs the finalizer of an object directly, without waiting for the GC.
	/// </summary>
	internal static class FinalizerRunner
	{
		/// <summary>
		/// Looked up once per type; Finalize is protected on object, so it is only reachable
		/// through reflection with the non-public instance flags.
		/// </summary>
		private static readonly MethodInfo finalizeMethod =
			typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic);

		/// <summary>
		/// Executes the finalizer of the given object.
		/// </summary>
		/// <param name="target">Object to be finalized</param>
		public static void Run(object target)
		{
			// A virtual call through the base MethodInfo, so the most derived finalizer of the
			// target runs.
			finalizeMethod.Invoke(target, null);
		}
	}
}
