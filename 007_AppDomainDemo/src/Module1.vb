' Prints details of the running application domain: its base directory, name, search and
' shadow-copy settings, its setup options and the full name of each loaded assembly. Main only
' runs this property dump. The other two routines each build a second domain from a custom setup,
' then either run an executable in it or create a Person object from it, and unload that domain
' afterwards.
Imports System.Runtime.Remoting

Module Module1

    Sub Main()
        TestAppDomainProperties()
    End Sub

    Sub TestAppDomainProperties()
        Dim domain As AppDomain = AppDomain.CurrentDomain

        Dim asm As System.Reflection.Assembly
        Console.WriteLine("----- AppDomain Data ------------------")

        Console.WriteLine("BaseDirectory = {0}", domain.BaseDirectory)
        Console.WriteLine("FriendlyName = {0}", domain.FriendlyName)
        Console.WriteLine("RelativeSearchPath = {0}", domain.RelativeSearchPath)
        Console.WriteLine("ShadowCopyFiles = {0}", domain.ShadowCopyFiles)

        Console.WriteLine("CurrentThreadId = {0}", AppDomain.GetCurrentThreadId)

        ' SetupInformation holds the configuration the domain was created with, so these values
        ' come from setup rather than from the live domain.
        Dim ADS As AppDomainSetup = domain.SetupInformation
        Console.WriteLine("ApplicationName = {0}", ADS.ApplicationName)
        Console.WriteLine("CachePath = {0}", ADS.CachePath)
        Console.WriteLine("ConfigurationFile = {0}", ADS.ConfigurationFile)
        Console.WriteLine("DisallowPublisherPolicy = {0}", ADS.DisallowPublisherPolicy)
        Console.WriteLine("LoaderOptimization = {0}", ADS.LoaderOptimization)
        Console.WriteLine("PrivateBinPath = {0}", ADS.PrivateBinPath)
        Console.WriteLine("ShadowCopyFiles = {0}", ADS.ShadowCopyFiles)

        Console.WriteLine("Assemblies loaded in current domain")
        For Each asm In domain.GetAssemblies
            Console.WriteLine("  " + asm.FullName)
        Next
        Console.WriteLine("----- End of AppDomain Data ------------")

    End Sub

    Sub TestCreateDomain()
        Dim ADS As AppDomainSetup = New AppDomainSetup
        ADS.ApplicationName = "NewApplication"
        ADS.ApplicationBase = "c:\windows\temp"
        ' Semicolon-separated subdirectories under ApplicationBase that are probed for assemblies.
        ADS.PrivateBinPath = "bins;assemblies"
        ' Passing Nothing for evidence makes the new domain use the current domain's evidence.
        Dim domain As AppDomain = AppDomain.CreateDomain("NewAppDomain", Nothing, ADS)
        domain.ExecuteAssembly("ShowAppDomainData.exe")
        ' ExecuteAssembly returns only after the executable's entry point finishes, so unloading
        ' here cannot cut it short.
        AppDomain.Unload(domain)
    End Sub

    Sub TestCreateInstance()
        Dim ADS As AppDomainSetup = New AppDomainSetup
        ADS.ApplicationName = "NewApplication"
        ADS.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory
        Dim domain As AppDomain = AppDomain.CreateDomain("NewAppDomain", Nothing, ADS)
        Dim AssemblyName As String = "ShowAppDomainData.exe"
        Dim Obj As ObjectHandle
        ' The object is built inside the new domain; the caller gets a handle to it rather than
        ' the object itself.
        Obj = domain.CreateInstanceFrom(AssemblyName, "Person")
        AppDomain.Unload(domain)
    End Sub


End Module
