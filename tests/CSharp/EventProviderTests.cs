/*
 * Checks that unsubscribing a handler from the control's registration-success event detaches it,
 * while a handler added afterwards still fires, by registering against a local proxy.
 */
using System.Threading;
using SIPActiveXLib;
using Xunit;

namespace Tests
{
    /// <summary>
    /// 004's event provider, which connects the control's events to their handlers.
    /// </summary>
    public class EventProviderTests
    {
        [Fact]
        public void A_removed_handler_hears_nothing_and_a_new_one_connects_again()
        {
            SIPClientCtl ctl = new SIPClientCtl();
            int removedCalls = 0;
            var registered = new ManualResetEvent(false);
            _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler removed = () => removedCalls++;
            ctl.OnRegistrationSuccess += removed;
            ctl.OnRegistrationSuccess -= removed;
            ctl.OnRegistrationSuccess += () => registered.Set();
            ctl.UDPPort = 5176;
            ctl.UserID = "provider";
            ctl.RegistrationProxy = "127.0.0.1:5080";
            ctl.Initialize("127.0.0.1");
            ctl.Register();
            // Waiting for the later handler proves registration really happened, so the zero count
            // at the end means the removed handler was skipped, not merely never triggered.
            Assert.True(registered.WaitOne(5000));
            ctl.Shutdown();
            Assert.Equal(0, removedCalls);
        }
    }
}
