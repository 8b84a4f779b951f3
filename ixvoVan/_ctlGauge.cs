namespace ixvoVan
{
    using System.Runtime.InteropServices;

    /// <summary>The gauge control's interface, with the members the wrapper calls.</summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _ctlGauge
    {
        void setLanguage(ref string language);
        void setVar(ref string variable, ref string value, ref short side);
    }

    /// <summary>The gauge control's event interface (the connection point __ctlGauge_EventProvider looks up).</summary>
    [ComImport, Guid("4c3bf1ff-a2ba-4183-81d1-12db72aa01f4"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __ctlGauge
    {
    }

    /// <summary>The event interface as .NET sees it.</summary>
    public interface __ctlGauge_Event
    {
    }
}
