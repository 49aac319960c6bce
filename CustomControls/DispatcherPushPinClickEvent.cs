/*
 * Relays push-pin clicks through one static event that any code may subscribe to; with no
 * subscriber, sending does nothing.
 */
namespace CustomControls
{
    public class DispatcherPushPinClickEvent
    {
        public delegate void PushPinClickEventHandler(PushPinClickEvent e);
        static public event PushPinClickEventHandler OnPushPinClickEvent;

        static public void sendPushPinClickEvent(PushPinClickEvent e)
        {
            if (OnPushPinClickEvent != null)
                OnPushPinClickEvent(e);
        }
    }
}
