using System.Runtime.InteropServices;

namespace Jvrvw100Lib
{
    // The coclass interface: what "new Jvrvw100Ctrl()" creates (Jvrvw100CtrlClass).
    [ComImport, Guid("5318175A-A047-408E-9C22-BB8C37F58571"), CoClass(typeof(Jvrvw100CtrlClass))]
    public interface Jvrvw100Ctrl : IJvrvw100Ctrl, IJvrvw100CtrlEvents_Event
    {
    }

    // The Change event's interface, served by IJvrvw100CtrlEvents_EventProvider. It declares no
    // members: Jvrvw100CtrlClass holds no Change accessors, so C# would reject any member here;
    // subscribe through the provider's add_Change/remove_Change.
    [ComEventInterface(typeof(IJvrvw100CtrlEvents), typeof(IJvrvw100CtrlEvents_EventProvider)), ComVisible(false)]
    public interface IJvrvw100CtrlEvents_Event
    {
    }
}
