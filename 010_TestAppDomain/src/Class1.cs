/*
 * Records the current thread ID, app domain name and executing assembly name when constructed.
 * AppDomainData is serializable, so it is copied by value across domains, while AppDomainData2 is
 * marshaled by reference.
 */
using System;
using System.Reflection;

namespace TestAppDomain
{
	[Serializable]
	public class AppDomainData
	{
		public readonly object ThreadID;
		public readonly object AppName;
		public readonly object ExeName;

		public AppDomainData()
		{
			ThreadID = AppDomain.GetCurrentThreadId();
			AppName = AppDomain.CurrentDomain.FriendlyName;
			ExeName = Assembly.GetExecutingAssembly().FullName;
		}
	}

	/// <summary>
	/// Test for loading types in specified domains
	/// </summary>
	public class AppDomainData2 : MarshalByRefObject
	{
        public readonly object ThreadID;
		public readonly object AppName;
		public readonly object ExeName;

		/// <summary>
		/// The values describe the domain where this constructor runs, which may not be the
		/// caller's.
		/// </summary>
		public AppDomainData2()
		{
			ThreadID = AppDomain.GetCurrentThreadId();
			AppName = AppDomain.CurrentDomain.FriendlyName;
			ExeName = Assembly.GetExecutingAssembly().FullName;
        }
    }
}
