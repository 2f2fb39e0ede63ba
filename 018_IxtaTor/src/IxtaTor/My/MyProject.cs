/*
 * Keeps single shared instances: MyProject.Computer returns the same MyComputer on every call, and
 * MySettings.Default returns the same MySettings. Each is built once by its static field
 * initializer.
 */
namespace IxtaTor.My
{
    /// <summary>The My.Computer and My.Settings objects the program's files use.</summary>
    internal static class MyProject
    {
        private static readonly MyComputer ObjMdl_Computer = new MyComputer();

        internal static MyComputer Computer
        {
            get { return ObjMdl_Computer; }
        }
    }

    internal sealed class MySettings : global::System.Configuration.ApplicationSettingsBase
    {
        private static readonly MySettings ObjMdl_Default = new MySettings();

        public static MySettings Default
        {
            get { return ObjMdl_Default; }
        }
    }
}
