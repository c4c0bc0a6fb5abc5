// Dump.StartUp: the satellites (vdCommandLine) set it once to make sure each part of the engine is
// loaded and its static members are initialised before they are used; it always reads true.
namespace MiviTro.Serialize
{
    public static class Dump { public static bool StartUp { get { return true; } set { } } }
}
namespace MiviTro.Generics
{
    public static class Dump { public static bool StartUp { get { return true; } set { } } }
}
namespace MiviTro.Geometry
{
    public static class Dump { public static bool StartUp { get { return true; } set { } } }
}
namespace MiviTro.Render
{
    public static class Dump { public static bool StartUp { get { return true; } set { } } }
}
namespace MiviTro.Actions
{
    public static class Dump { public static bool StartUp { get { return true; } set { } } }
}
namespace MiviTro.Professional
{
    public static class Dump { public static bool StartUp { get { return true; } set { } } }
}
