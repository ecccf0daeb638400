/*
 * Builds a description string from the full name of the assembly containing this code.
 */
namespace TestAssembly
{
    public class VersionInfo
    {
        public VersionInfo()
        {

        }

        public string Description
        {
            get
            {
                // GetExecutingAssembly gives the assembly holding this getter, not the calling
                // assembly.
                System.Reflection.Assembly assembly = System.Reflection.Assembly.GetExecutingAssembly();
                return "FULLNAME = " + assembly.FullName;
            }
        }
    }
}
