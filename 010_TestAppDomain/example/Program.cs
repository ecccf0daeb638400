/*
 * Prints the name of the running domain, then creates a domain named SecondDomain. It builds an
 * AppDomainData and an AppDomainData2 inside that domain from their assembly and type names, and
 * prints the thread ID, app name and exe name that each one exposes under its own heading. The
 * second domain is unloaded only after both objects have been read.
 */
using System;
using TestAppDomain;

namespace AppDomainExample
{
    // Makes both TestAppDomain classes inside a second AppDomain and prints what each reports.
    class Program
    {
        static void Main()
        {
            Console.WriteLine("Main domain: " + AppDomain.CurrentDomain.FriendlyName);
            AppDomain domain = AppDomain.CreateDomain("SecondDomain");
            string assembly = typeof(AppDomainData).Assembly.FullName;

            AppDomainData data = (AppDomainData)domain.CreateInstanceAndUnwrap(assembly, typeof(AppDomainData).FullName);
            Print("AppDomainData (copied)", data.ThreadID, data.AppName, data.ExeName);

            AppDomainData2 data2 = (AppDomainData2)domain.CreateInstanceAndUnwrap(assembly, typeof(AppDomainData2).FullName);
            Print("AppDomainData2 (by reference)", data2.ThreadID, data2.AppName, data2.ExeName);

            AppDomain.Unload(domain);
        }

        /// <summary>
        /// The parameters are typed object so that any property type prints through the {0} format.
        /// </summary>
        static void Print(string title, object threadId, object appName, object exeName)
        {
            Console.WriteLine("----- " + title);
            Console.WriteLine("ThreadID = {0}", threadId);
            Console.WriteLine("AppName = {0}", appName);
            Console.WriteLine("ExeName = {0}", exeName);
        }
    }
}
